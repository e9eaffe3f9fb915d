''' <summary>
''' Lets the user pick a product from a grid and hands the choice back through public fields. On
''' load, msgProduct column 1 is filled with names from Product (not invalid) and then from material
''' items in PJ, both filtered by the operator's product kinds and skipping any name in listName. If
''' strCountry is set, column 2 then gets each name's entry from CountryP. A double-click stores the
''' row's two columns in strProName and strProFName, while cmdClose clears them, so the caller sets
''' strCountry and listName before showing the form and reads the results after it closes.
''' </summary>
Public Class frmAddProToHos

    Public strCountry As String
    Public strProName As String
    Public strProFName As String '现客户的存
    ''' <summary>
    ''' Names to leave out of the grid, compared with ArrayList.IndexOf against the raw field value.
    ''' </summary>
    Public listName As New ArrayList

    Private Sub frmAddProToHos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadProName()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgProduct_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgProduct.Enter

    End Sub

    Private Sub msgProduct_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgProduct.DblClick
        Try
            ' Takes the grid's current row; column 2 is empty when no country entry was found.
            strProName = msgProduct.TextMatrix(msgProduct.Row, 1)
            strProFName = msgProduct.TextMatrix(msgProduct.Row, 2)
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            ' Empty strings tell the caller the form was closed without a pick.
            strProName = ""
            strProFName = ""
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '载入产品名
    Private Function LoadProName()
        '载入本国产品
        selectPro()
        '选现国家的厂名
        selectFPro()
    End Function

    '选本国的产品
    Private Function selectPro()
        Dim mrdGL As New ADODB.Recordset
        Dim strSql As String
        Dim strPk As String = getOperatorProductKind()
        ' strPk is placed into the IN clause as returned; when it is empty, no kind filter is
        ' added.
        strSql = "select Name from Product Where IsInvalid<>1 " & IIf(strPk = "", "", " And Kind in (" & strPk & ")") & " order by Name"
        mrdGL.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If mrdGL.RecordCount > 0 Then
            For i As Integer = 0 To mrdGL.RecordCount - 1
                If Not IsDBNull(mrdGL.Fields("Name").Value) Then
                    If listName.IndexOf(mrdGL.Fields("Name").Value) < 0 Then '不包含在此列表中时
                        ' Writes into the last row and then appends a blank one, so the grid
                        ' always ends with an empty row; selectFPro's loop up to Rows - 2 relies
                        ' on this.
                        msgProduct.TextMatrix(msgProduct.Rows - 1, 1) = mrdGL.Fields("Name").Value
                        msgProduct.AddItem("")
                    End If
                End If
                mrdGL.MoveNext()
            Next
        End If
        mrdGL.Close()
        '加入本国材料品
        strSql = "select Name from PJ where IsMaterial=1 " & IIf(strPk = "", "", " And Kind in (" & strPk & ")") & " order by Name"
        mrdGL.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If mrdGL.RecordCount > 0 Then
            For i As Integer = 0 To mrdGL.RecordCount - 1
                If Not IsDBNull(mrdGL.Fields("Name").Value) Then
                    If listName.IndexOf(mrdGL.Fields("Name").Value) < 0 Then '不包含在此列表中时
                        msgProduct.TextMatrix(msgProduct.Rows - 1, 1) = mrdGL.Fields("Name").Value
                        msgProduct.AddItem("")
                    End If
                End If
                mrdGL.MoveNext()
            Next
        End If
        mrdGL.Close()
    End Function

    '选现国家的厂名
    Private Function selectFPro()
        If strCountry = "" Then
            Exit Function
        End If
        Dim mrdGL As New ADODB.Recordset
        Dim strSql As String
        Dim i As Integer
        For i = 1 To msgProduct.Rows - 2
            ' Runs one query per grid row, with single quotes doubled in both values.
            strSql = "select FName from CountryP where CName='" & Replace(strCountry, "'", "''") & "' and PName='" & Replace(msgProduct.TextMatrix(i, 1), "'", "''") & "'"
            mrdGL.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' Only the first matching row is used; no match or a null value leaves column 2 empty.
            If mrdGL.RecordCount > 0 Then
                If Not IsDBNull(mrdGL.Fields(0).Value) Then
                    msgProduct.TextMatrix(i, 2) = mrdGL.Fields(0).Value
                Else
                    msgProduct.TextMatrix(i, 2) = ""
                End If
            Else
                msgProduct.TextMatrix(i, 2) = ""
            End If
            mrdGL.Close()
        Next
    End Function
End Class
