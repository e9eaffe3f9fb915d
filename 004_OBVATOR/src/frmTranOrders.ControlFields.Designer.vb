Partial Class frmTranOrders
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkUp As System.Windows.Forms.CheckBox
    Friend WithEvents chkDown As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFRemark As System.Windows.Forms.TextBox
    Friend WithEvents lstDesign As System.Windows.Forms.ListBox
    Friend WithEvents pnlSum As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtSub As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtPriced As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtAnnexInfo As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ctmMsgP As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDelP As System.Windows.Forms.MenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pdocNetDesign As System.Drawing.Printing.PrintDocument
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
