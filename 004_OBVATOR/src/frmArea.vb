' Lets the user pick a Chinese province, city and county from three cascading combo boxes filled
' from an AreaGuidDictionary, and stores the confirmed choice in exampleArea. Loading fills the
' province list. Each province change refills the city list, and each city change refills the
' county list, by indexing the dictionary's Children with the selected positions. So each list's
' item order must match the order of its Children. Confirming copies the three texts only when
' none is blank, then closes the form.
Imports Heng9AreaGuid

Public Class frmArea

    Public Structure Area
        Dim Province As String
        Dim City As String
        Dim XianOrQu As String
    End Structure
    ''' <summary>
    ''' Set only by a successful confirm; closing any other way leaves its earlier values, and a
    ''' caller can read it after the form closes.
    ''' </summary>
    Public exampleArea As Area


    Private Sub initProvinceInfo()
        Dim ds As New Heng9AreaGuid.AreaGuidDictionary
        Dim i As Integer
        Dim arr As New ArrayList()
        Dim strS As String = ""
        ' The list order of Children becomes the combo order, which initCityInfo relies on when it
        ' reuses SelectedIndex as a Children index.
        For i = 0 To ds.GetAreaByCountryName("China").Children.Count - 1
            strS = ds.GetAreaByCountryName("China").Children(i).DisplayName
            arr.Add(strS)
        Next
        cboProvince.DataSource = arr
        ' Any SelectedIndexChanged raised while binding or clearing reaches initCityInfo, which
        ' returns early when the index is -1.
        cboProvince.SelectedIndex = -1
    End Sub
    Private Sub initCityInfo()
        Dim ds As New Heng9AreaGuid.AreaGuidDictionary
        Dim i, index As Integer
        Dim arr As New ArrayList()
        Dim strS As String = ""
        index = cboProvince.SelectedIndex
        If index < 0 Then
            Return
        End If
        For i = 0 To ds.GetAreaByCountryName("China").Children(index).Children.Count - 1
            strS = ds.GetAreaByCountryName("China").Children(index).Children(i).DisplayName()
            arr.Add(strS)
        Next
        cboCity.DataSource = arr
        cboCity.SelectedIndex = -1
    End Sub
    Private Sub initXianOrQuInfo()
        Dim ds As New Heng9AreaGuid.AreaGuidDictionary
        Dim i, index1, index2 As Integer
        Dim arr As New ArrayList()
        Dim strS As String = ""
        index1 = cboProvince.SelectedIndex
        index2 = cboCity.SelectedIndex
        ' Both indexes are checked, because the city list can still hold items while no province
        ' is selected.
        If index1 < 0 OrElse index2 < 0 Then
            Return
        End If
        For i = 0 To ds.GetAreaByCountryName("China").Children(index1).Children(index2).Children.Count - 1
            strS = ds.GetAreaByCountryName("China").Children(index1).Children(index2).Children(i).DisplayName()
            arr.Add(strS)
        Next
        cboCounty.DataSource = arr
        cboCounty.SelectedIndex = -1
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnSure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSure.Click
        Try
            ' Each blank field shows a message and exits, leaving the form open and exampleArea
            ' unchanged.
            If cboProvince.Text.Trim = "" Then
                MsgBox("请输入省！")
                Exit Sub
            End If
            If cboCity.Text.Trim = "" Then
                MsgBox("请输入市！")
                Exit Sub
            End If
            If cboCounty.Text.Trim = "" Then
                MsgBox("请输入县区！")
                Exit Sub
            End If

            exampleArea.Province = cboProvince.Text
            exampleArea.City = cboCity.Text
            exampleArea.XianOrQu = cboCounty.Text
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmArea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initProvinceInfo()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cboProvince_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged
        initCityInfo()
    End Sub
    Private Sub cboCity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCity.SelectedIndexChanged
        initXianOrQuInfo()
    End Sub

End Class
