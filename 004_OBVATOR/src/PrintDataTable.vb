Imports System.Drawing.Printing

'打印数据表：表头一行，其下逐行打印，超出一页时续页；lstSkip 中的列序号不打印
Public Class PrintDataTable
    ''' <summary>
    ''' A DataView is copied with ToTable, so its filter and sort at construction are what print. A
    ''' DataTable is used as given.
    ''' </summary>
    Private dtPrint As DataTable
    ''' <summary>
    ''' Indexes of the columns to print, in table order.
    ''' </summary>
    Private lstCol As New ArrayList
    ''' <summary>
    ''' Next row to print. It carries over between PrintPage calls so each page continues where the
    ''' last stopped.
    ''' </summary>
    Private intRow As Integer = 0
    Private WithEvents pdoc As New PrintDocument
    Private fntPrint As New Font("宋体", 9)

    Public Sub New(ByVal dataSource As Object, ByVal lstSkip As ArrayList)
        If TypeOf dataSource Is DataView Then
            dtPrint = CType(dataSource, DataView).ToTable
        Else
            dtPrint = CType(dataSource, DataTable)
        End If
        For i As Integer = 0 To dtPrint.Columns.Count - 1
            ' With lstSkip Nothing every column prints. With 5 columns and lstSkip {1,3}, columns
            ' 0, 2 and 4 print.
            If lstSkip Is Nothing OrElse Not lstSkip.Contains(i) Then lstCol.Add(i)
        Next
    End Sub

    Public Sub Print()
        intRow = 0
        Dim dlg As New PrintPreviewDialog
        dlg.Document = pdoc
        dlg.ShowDialog()
    End Sub

    Private Sub pdoc_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles pdoc.BeginPrint
        ' Reset at each print run, so a preview and a later print from it both start at row 0.
        intRow = 0
    End Sub

    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles pdoc.PrintPage
        Dim rect As Rectangle = e.MarginBounds
        ' Columns share the margin width equally, and Math.Max avoids dividing by zero when every
        ' column is skipped. For example, 650 across 5 columns gives 130.
        Dim sngWidth As Single = rect.Width / Math.Max(lstCol.Count, 1)
        Dim sngHeight As Single = fntPrint.GetHeight(e.Graphics) + 6
        Dim y As Single = rect.Top
        ' The header row repeats at the top of every page.
        PrintLine(e.Graphics, rect.Left, y, sngWidth, sngHeight, Nothing)
        y += sngHeight
        ' A row prints only if it fits fully above the bottom margin.
        While intRow < dtPrint.Rows.Count AndAlso y + sngHeight <= rect.Bottom
            PrintLine(e.Graphics, rect.Left, y, sngWidth, sngHeight, dtPrint.Rows(intRow))
            y += sngHeight
            intRow += 1
        End While
        e.HasMorePages = intRow < dtPrint.Rows.Count
    End Sub

    '一行：dr 为 Nothing 时打印列名
    Private Sub PrintLine(ByVal g As Graphics, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal dr As DataRow)
        For Each intCol As Integer In lstCol
            Dim strText As String
            ' Appending "" turns DBNull into empty text.
            If dr Is Nothing Then strText = dtPrint.Columns(intCol).ColumnName Else strText = dr(intCol) & ""
            g.DrawRectangle(Pens.Black, x, y, w, h)
            g.DrawString(strText, fntPrint, Brushes.Black, New RectangleF(x + 2, y + 3, w - 4, h - 4))
            x += w
        Next
    End Sub
End Class
