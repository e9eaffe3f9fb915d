<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemSet
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tpUpload As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents grpUpload As System.Windows.Forms.GroupBox
    Friend WithEvents cboPJKind As System.Windows.Forms.ComboBox
    Friend WithEvents lstPJ As System.Windows.Forms.ListBox
    Friend WithEvents labUpload As System.Windows.Forms.Label
    Friend WithEvents btnAddOne As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteOne As System.Windows.Forms.Button
    Friend WithEvents btnAddAll As System.Windows.Forms.Button
    Friend WithEvents lstUpload As System.Windows.Forms.ListBox
    Friend WithEvents btnDeleteAll As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFTPPass As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFTPUser As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFTPport As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFTP As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tpInFound As System.Windows.Forms.TabPage
    Friend WithEvents QCContentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents DelQCButton As System.Windows.Forms.Button
    Friend WithEvents AddQCButton As System.Windows.Forms.Button
    Friend WithEvents QCContentListBox As System.Windows.Forms.ListBox
    Friend WithEvents QCListBox As System.Windows.Forms.ListBox
    Friend WithEvents KindComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AllListBox As System.Windows.Forms.ListBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents tpPostil As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkCheckAll As System.Windows.Forms.CheckBox
    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents cboPostName As System.Windows.Forms.ComboBox
    Friend WithEvents cboPostKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents tpOut As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkOnlyCurrentDept As System.Windows.Forms.CheckBox
    Friend WithEvents txtStay As System.Windows.Forms.TextBox
    Friend WithEvents chkNoEmployName As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotPrice As System.Windows.Forms.CheckBox
    Friend WithEvents chklst As System.Windows.Forms.CheckBox
    Friend WithEvents chkPjNum As System.Windows.Forms.CheckBox
    Friend WithEvents chkInWarehouse As System.Windows.Forms.CheckBox
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents cboProName As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents cboWork As System.Windows.Forms.ComboBox
    Friend WithEvents listWork As System.Windows.Forms.ListBox
    Friend WithEvents cboKind As System.Windows.Forms.ComboBox
    Friend WithEvents lstAll As System.Windows.Forms.ListBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents lstPart As System.Windows.Forms.ListBox
    Friend WithEvents cmdDelAll As System.Windows.Forms.Button
    Friend WithEvents cmdAddAll As System.Windows.Forms.Button
    Friend WithEvents cboProkind As System.Windows.Forms.ComboBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents lstPro As System.Windows.Forms.ListBox
    Friend WithEvents lstNobleMDept As System.Windows.Forms.ListBox
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents chkWHPrintDetail As System.Windows.Forms.CheckBox
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents chkAverage As System.Windows.Forms.CheckBox
    Friend WithEvents cboOutKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkWHPrintSum As System.Windows.Forms.CheckBox
    Friend WithEvents tabSystemSet As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtAmountDigit As System.Windows.Forms.TextBox
    Friend WithEvents txtUnitDigit As System.Windows.Forms.TextBox
    Friend WithEvents txtNumDigit As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvInKind As System.Windows.Forms.DataGridView
    Friend WithEvents colInKind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDelete As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
