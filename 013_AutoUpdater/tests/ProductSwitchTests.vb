Imports Xunit

' Switching the product after a check asks for a new check before an update; that check allows it again.
Public Class ProductSwitchTests
    Implements IDisposable

    Private ReadOnly updater As New UpdaterTests

    Public Sub Dispose() Implements IDisposable.Dispose
        updater.Dispose()
    End Sub

    <Fact>
    Public Sub SwitchingTheProductNeedsANewCheck()
        updater.WriteSource("6.0", "", "newfile.txt-1.0")
        updater.Click("btnCheckUpdate")
        Assert.True(updater.Find("btnUpdate").Enabled)

        CType(updater.Find("rdoDentist"), RadioButton).Checked = True
        Assert.False(updater.Find("btnUpdate").Enabled)

        CType(updater.Find("rdoToothfac"), RadioButton).Checked = True
        Assert.Empty(updater.Click("btnCheckUpdate"))
        Assert.True(updater.Find("btnUpdate").Enabled)
    End Sub
End Class
