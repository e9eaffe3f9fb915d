Partial Class frmPJOut
    Inherits System.Windows.Forms.Form

    Friend WithEvents 数量 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 单价 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 折扣 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 折后单价 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 金额 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 条形码 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 生产厂家 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 批号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 批准文号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 生产日期 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 有效期 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 备注 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PJID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _BID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IStk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ISKind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnCls As System.Windows.Forms.Button
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
End Class
