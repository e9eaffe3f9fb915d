''' <summary>The area picker (frmArea) that 医院定义 opens for a clinic's province, city and county.</summary>
<Collection("OBVATOR")>
Public Class AreaPickerTests
    Private ReadOnly fx As ObvatorFixture

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub CityPickedBeforeAnyProvince_IsTakenWithoutError()
        Using f As New frmArea
            f.Show()
            ' No province is chosen yet, but the city list already has items. Picking the first
            ' city must stick without an error.
            Assert.Equal(-1, f.cboProvince.SelectedIndex)
            Assert.NotEqual(0, f.cboCity.Items.Count)
            f.cboCity.SelectedIndex = 0
            Assert.Equal(0, f.cboCity.SelectedIndex)
            '选了省再选市，列出该市的县区
            f.cboProvince.SelectedItem = "北京市"
            f.cboCity.SelectedItem = "北京市"
            Assert.Contains("海淀区", f.cboCounty.Items.Cast(Of String)())
        End Using
    End Sub
End Class
