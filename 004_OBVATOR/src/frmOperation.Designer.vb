Partial Class frmOperation
    Inherits System.Windows.Forms.Form


    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboFacKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboOperator As System.Windows.Forms.ComboBox
    Friend WithEvents chkIntry As System.Windows.Forms.CheckBox
    Friend WithEvents chkTry As System.Windows.Forms.CheckBox
    Friend WithEvents chkFirstTry As System.Windows.Forms.CheckBox
    Friend WithEvents grpTry As System.Windows.Forms.GroupBox
    Friend WithEvents pnlTry As System.Windows.Forms.Panel
    Friend WithEvents chkReturn As System.Windows.Forms.CheckBox
    Friend WithEvents chkBefore As System.Windows.Forms.CheckBox
    Friend WithEvents chkmid As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboMQuality As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cboCity As System.Windows.Forms.ComboBox
    Friend WithEvents cboCounty As System.Windows.Forms.ComboBox
    Friend WithEvents cboArea1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents dgwDetail As System.Windows.Forms.DataGridView
End Class
