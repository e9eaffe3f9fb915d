Imports System.Data.SqlClient

'返工原因：intKind=2 时显示内返记录 intID 的返工内容和各部门的原因
Public Class frmReason
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller must set intID and intKind before the form loads, because frmReason_Load reads
    ''' them only once.
    ''' </summary>
    Public intID As Integer = 0
    Public intKind As Integer = 0
    Friend WithEvents txtContent As System.Windows.Forms.TextBox
    Friend WithEvents dgvReason As System.Windows.Forms.DataGridView

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.txtContent = New System.Windows.Forms.TextBox
        Me.dgvReason = New System.Windows.Forms.DataGridView
        Me.SuspendLayout()
        Me.txtContent.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtContent.Multiline = True
        Me.txtContent.Name = "txtContent"
        Me.txtContent.ReadOnly = True
        Me.txtContent.Size = New System.Drawing.Size(520, 60)
        Me.dgvReason.AllowUserToAddRows = False
        Me.dgvReason.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvReason.Name = "dgvReason"
        Me.dgvReason.ReadOnly = True
        Me.ClientSize = New System.Drawing.Size(520, 300)
        Me.Controls.Add(Me.dgvReason)
        Me.Controls.Add(Me.txtContent)
        Me.Name = "frmReason"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "返工原因"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub frmReason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any kind other than 2 leaves both controls empty.
            If intKind <> 2 Then Exit Sub
            Dim ds As New DataSet
            ' Removes the OLE DB provider clause so the shared connection string can be used by
            ' SqlClient.
            Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
                ' Both selects run in one batch with a shared @ID and fill ds.Tables(0) and
                ' ds.Tables(1) in that order.
                Dim ada As New SqlDataAdapter("select Isnull(RedoContent,'') from InternalRedo where ID=@ID;" & _
                    "select DepartmentName 部门,ReasonPerson 责任人,Reason 原因 from InternalRedoReason where InternalRedoID=@ID order by ID", conn)
                ada.SelectCommand.Parameters.AddWithValue("@ID", intID)
                ada.Fill(ds)
            End Using
            ' When no redo record is found, the text box stays empty but the reason grid is still
            ' bound.
            If ds.Tables(0).Rows.Count > 0 Then txtContent.Text = ds.Tables(0).Rows(0)(0)
            dgvReason.DataSource = ds.Tables(1)
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmReason", "frmReason_Load", ex.Message)
        End Try
    End Sub
End Class
