Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

    '产品大类
    Private Sub GetProKind()
        ' Lists each distinct kind once, skipping invalid products and kinds that are null or
        ' empty.
        ResultToCBO(cboProkind, "select distinct Kind from Product where IsInvalid<>1 and Isnull(Kind,'')<>''", 1)
    End Sub

    '产品名称（strKind 为空或“全部”时为全部产品）
    Private Sub getProName(ByVal strKind As String)
        ' An empty kind or "全部" lists every valid product; any other kind filters by it, with
        ' quotes doubled so the text stays inside the SQL literal.
        If strKind = "" Or strKind = "全部" Then
            ResultToCBO(cboProName, "select Name from Product where IsInvalid<>1 order by Name", 0)
        Else
            ResultToCBO(cboProName, "select Name from Product where IsInvalid<>1 and Kind='" & Replace(strKind, "'", "''") & "' order by Name", 0)
        End If
    End Sub

    Private Sub selectKind()
        ResultToCBO(cboKind, "select distinct Kind from Product where IsInvalid<>1 and Isnull(Kind,'')<>''", 1)
    End Sub

    '可选的产品（strKind 为空或“全部”时为全部产品）
    Private Sub selectToothPro(ByVal strKind As String)
        If strKind = "" Or strKind = "全部" Then
            ResultToList(lstAll, "select Name from Product where IsInvalid<>1 order by Name")
        Else
            ResultToList(lstAll, "select Name from Product where IsInvalid<>1 and Kind='" & Replace(strKind, "'", "''") & "' order by Name")
        End If
    End Sub

    ''' <summary>
    ''' With only a province, this returns the names of its cities. With a city too, it returns that
    ''' city's counties. Names that match nothing give an empty list.
    ''' </summary>
    Private Function AreaChildren(ByVal strProvince As String, Optional ByVal strCity As String = Nothing) As ArrayList
        Dim arr As New ArrayList
        For Each province As Heng9AreaGuid.AreaGuid In New Heng9AreaGuid.AreaGuidDictionary().GetAreaByCountryName("China").Children
            If province.DisplayName <> strProvince Then Continue For
            For Each city As Heng9AreaGuid.AreaGuid In province.Children
                If strCity Is Nothing Then
                    arr.Add(city.DisplayName)
                ElseIf city.DisplayName = strCity Then
                    For Each county As Heng9AreaGuid.AreaGuid In city.Children
                        arr.Add(county.DisplayName)
                    Next
                End If
            Next
        Next
        Return arr
    End Function

    '所选省份下的城市
    Private Sub initCityInfo()
        ' Binding a new list would select its first city, so the selection is cleared. The county
        ' list is emptied so it cannot show counties of the previous city.
        cboCity.DataSource = AreaChildren(cboProvince.Text)
        cboCity.SelectedIndex = -1
        cboCounty.DataSource = Nothing
        cboCounty.Text = ""
    End Sub

    '所选城市下的县区
    Private Sub initXianOrQuInfo()
        ' This depends on both combos' current text, so the county list matches the city list only
        ' after initCityInfo has run for the chosen province.
        cboCounty.DataSource = AreaChildren(cboProvince.Text, cboCity.Text)
        cboCounty.SelectedIndex = -1
    End Sub
End Class
