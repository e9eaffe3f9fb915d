' Stand-in for the chameleonButton ActiveX control (AxChameleonButtonLib.AxChameleonButton) that 004_OBVATOR's
' frmNewProcessQC uses for its buttons. There is no ActiveX here: it is a plain Button whose CtlEnabled is Enabled.
' Built into the program that uses it (Compile Include), under its own namespace.
Namespace Global.AxChameleonButtonLib
    Public Class AxChameleonButton
        Inherits System.Windows.Forms.Button

        Public Property CtlEnabled() As Boolean
            Get
                Return Me.Enabled
            End Get
            Set(ByVal value As Boolean)
                Me.Enabled = value
            End Set
        End Property
    End Class
End Namespace
