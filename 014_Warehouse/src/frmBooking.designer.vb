Partial Class frmBooking
    Inherits System.Windows.Forms.Form

    Friend WithEvents pdocKTJ As System.Drawing.Printing.PrintDocument
    Friend WithEvents ctmMsg As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPJnum As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mnuPreOut As System.Windows.Forms.MenuItem
    Friend WithEvents lblItem04 As System.Windows.Forms.Label
    Friend WithEvents txtPerson As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboPName As System.Windows.Forms.ComboBox
    Friend WithEvents cboPerson As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAppNum As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbo_Storage As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt_WareHouseNum As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtUnit As System.Windows.Forms.TextBox
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents grpZH As System.Windows.Forms.GroupBox
    Friend WithEvents btSend As System.Windows.Forms.Button
    Friend WithEvents pdocSendAgain As System.Drawing.Printing.PrintDocument
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrePareOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAllAgree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAllSale As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuSAllAgree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSAllSend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lb_pjid As System.Windows.Forms.Label
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtKind As System.Windows.Forms.TextBox
    Friend WithEvents btnprint As System.Windows.Forms.Button
End Class
