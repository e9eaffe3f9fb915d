Partial Class frmNewSearch
    Inherits System.Windows.Forms.Form

    Friend WithEvents jumpButton As System.Windows.Forms.Button
    Friend WithEvents rightContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents menuItemPersonal As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemIsCompany As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemSetFinanceNextMonth As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemSetFinanceLastMonth As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemFinished As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemDelete As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemUnFinished As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemCancelOrder As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemUnCancelOrder As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemFinance As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemProcedure As System.Windows.Forms.MenuItem
    Friend WithEvents menuItemQCAndDeliver As System.Windows.Forms.MenuItem
End Class
