' Drives an entry form. On load it reads settings, fills its lookup lists and takes the date from
' the database server. It then either loads the record named by strID for editing or calls ReadXML
' for a new entry. Errors during load are shown and logged instead of being thrown. On closing it
' deletes Sale rows that no Detail row references and clears two global flags.
Partial Public Class frmPJOut
    Inherits System.Windows.Forms.Form

    Public strID As String
    Private IsKindLoad As Boolean
    Private IsModify As Boolean
    Private intFloatDigits As Integer

    Friend WithEvents txtPriced As System.Windows.Forms.TextBox

    Private Sub frmPJOut_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Because this runs after the form closes, any Sale row whose id never appears as a
            ' Detail sid is removed.
            Call executeSQL("delete from Sale where id not in (Select sid from Detail)")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmPJOut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ReadSystem()
            txtPriced.Text = CInt(0)
            If Me.SaleRadioButton.Checked = True Then
                getCName()
            Else
                selectCustom()
            End If
            Call GetProducer()
            WareHouse_Binding()
            ' IsKindLoad is True only while the three category combo boxes are being filled.
            IsKindLoad = True
            GetFirstKind(cboFirst, 0)
            GetKind(cboKind, "", 0)
            GetName(cboName, "", "", 0)
            IsKindLoad = False
            ' Taking the date from the server keeps entries on the database clock, not the
            ' client's.
            dtpDate.Value = CDate(GetFirstRecord("select top 1 getdate()  ", 0, 0))
            ' A non-empty strID means an existing record is being edited, so both number fields
            ' are locked.
            If strID <> "" Then
                readDBInfo(strID)
                IsModify = True
                Me.txtSaleNo.Enabled = False
                Me.txtNO.Enabled = False
            Else
                ReadXML()
            End If
            intFloatDigits = getFieldScale("detail", "price")
            Me.ActiveControl = txtNO
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmPJOut", "frmPJOut_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmPJOut_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            blnPJOut = False
            g_blnSearch = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
