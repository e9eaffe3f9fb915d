Partial Class frmFinished
    Inherits System.Windows.Forms.Form

End Class
