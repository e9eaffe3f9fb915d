Imports System

Public Class MyLabel
    Inherits System.Windows.Forms.Label
    Public Sub New()
        ' Lets BackColor take a color with alpha below 255, such as Color.Transparent.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub
End Class
