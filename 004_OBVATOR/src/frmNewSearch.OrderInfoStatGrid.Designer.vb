Partial Class frmNewSearch
    Inherits System.Windows.Forms.Form

    Friend WithEvents orderInfoStatGrid As SourceGrid2.Grid
End Class
