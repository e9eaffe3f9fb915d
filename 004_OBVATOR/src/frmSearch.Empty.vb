Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

End Class
