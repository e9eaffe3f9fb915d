''' <summary>
''' Runs the SQL text held in strSQL against cnnGlobal when the form loads and fills the msgDetail
''' grid with one row per record. Column 0 gets a running number and columns 1 to 7 get record
''' fields 1 to 7. The user can then export the grid to an Excel file or close the form. The caller
''' must assign strSQL before showing the form, because Load reads it.
''' </summary>
Public Class frmMCountDetail
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Empty until the caller assigns it; Load opens it as the recordset query.
    ''' </summary>
    Public strSQL As String = ""
#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

#End Region
    Private Sub frmMCountDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rstMx As ADODB.Recordset = Nothing
        Dim intRow As Integer
        Dim intCol As Integer
        Try

            ' Each of the seven data columns gets the same alignment value.
            Me.msgDetail.ColAlignment(1) = 1
            Me.msgDetail.ColAlignment(2) = 1
            Me.msgDetail.ColAlignment(3) = 1
            Me.msgDetail.ColAlignment(4) = 1
            Me.msgDetail.ColAlignment(5) = 1
            Me.msgDetail.ColAlignment(6) = 1
            Me.msgDetail.ColAlignment(7) = 1
            rstMx = New ADODB.Recordset
            rstMx.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ' Rows are filled only when the recordset reports a positive count.
            If rstMx.RecordCount > 0 Then
                For intRow = 0 To rstMx.RecordCount - 1
                    ' Grid row intRow+1 is used because row 0 is left for the header, e.g. the
                    ' third record goes to row 3 and is numbered "3".
                    Me.msgDetail.TextMatrix(intRow + 1, 0) = CStr(intRow + 1)
                    For intCol = 1 To 7
                        ' Field 0 is never shown, and a Null field leaves its cell blank.
                        If Not IsDBNull(rstMx.Fields(intCol).Value) Then
                            Me.msgDetail.TextMatrix(intRow + 1, intCol) = CStr(rstMx.Fields(intCol).Value)
                        End If
                    Next intCol
                    rstMx.MoveNext()
                    ' Appends an empty row so the next record has a row to write into.
                    Me.msgDetail.AddItem("")
                    System.Windows.Forms.Application.DoEvents()
                Next intRow

            End If
            rstMx.Close()
        Catch ex As Exception
            ' Closes the recordset only if it was created and is still open.
            If Not rstMx Is Nothing AndAlso rstMx.State <> ADODB.ObjectStateEnum.adStateClosed Then rstMx.Close()
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Try
            ' A grid of two rows or fewer is treated as holding no data to export.
            If Me.msgDetail.Rows <= 2 Then Exit Sub
            modGlobalFunction.SaveExcel(Me.msgDetail, "\SalesDayRpt.xls", -1, Nothing, 0)
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub
End Class
