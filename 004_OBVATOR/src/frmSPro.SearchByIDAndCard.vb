Partial Public Class frmSPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order IDs for the card print, copied from NewForCard's list and read by each PrintPage
    ''' call.
    ''' </summary>
    Private listCardFID As New ArrayList
    Private strNewCardName As String = ""

    '按订单ID（逗号分隔，可带单引号，如 '1','2'）查询
    Public Sub SearchByID(ByVal strID As String)
        If strID.Trim = "" Then Exit Sub
        Dim strIn As String = ""
        ' Quotes are stripped and non-numeric parts dropped, so "'1','x',2" gives the IN list
        ' "1,2" of plain integers.
        For Each strItem As String In strID.Replace("'", "").Split(","c)
            If IsNumeric(strItem) Then strIn &= IIf(strIn = "", "", ",") & CInt(strItem)
        Next
        ' With no valid ID there is no search.
        If strIn = "" Then Exit Sub
        ' The where clause has no parameters, and the worker adds every entry in lstSearchPar, so
        ' the list is emptied first.
        lstSearchPar.Clear()
        ShowResult("m.ID in (" & strIn & ")")
    End Sub

    '打印订单的制作卡片：有预览窗口时先预览
    Public Sub NewForCard(ByVal liMID As List(Of String), ByVal dlgPreview As PrintPreviewDialog, ByVal strCardName As String, ByVal objKind As Object)
        listCardFID = New ArrayList(liMID)
        listCardTempID.Clear()
        g_strDefCardName = ""
        strNewCardName = strCardName
        ' Whether ReadCardDef found a saved card format is passed on to PrintDefCardF on every
        ' page.
        blnHaveCardFormat = ReadCardDef(strCardName)
        If dlgPreview IsNot Nothing Then
            ' The preview dialog drives printing through pdocDefCard_PrintPage.
            dlgPreview.Document = pdocDefCard
            dlgPreview.ShowDialog()
        Else
            pdocDefCard.Print()
        End If
    End Sub

    Private Sub pdocDefCard_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocDefCard.PrintPage
        PrintDefCardF(e, listCardFID, blnHaveCardFormat, "one", 0, "", strNewCardName)
    End Sub
End Class
