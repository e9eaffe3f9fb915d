Partial Class frmSystemSet
    Inherits System.Windows.Forms.Form

End Class
