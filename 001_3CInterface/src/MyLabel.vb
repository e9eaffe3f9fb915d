''' <summary>
''' Label subclass whose constructor enables SupportsTransparentBackColor, so its BackColor may be
''' set to a transparent color.
''' </summary>
Public Class MyLabel
    Inherits System.Windows.Forms.Label

    Public Sub New()
        Me.SetStyle(System.Windows.Forms.ControlStyles.SupportsTransparentBackColor, True)
    End Sub
End Class
