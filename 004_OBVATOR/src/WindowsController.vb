Imports System.Runtime.InteropServices

'注销、重启或关闭 Windows
Public Class WindowsController
    ''' <summary>
    ''' Values are passed unchanged as ExitWindowsEx flags.
    ''' </summary>
    Public Enum RestartOptions
        LogOff = 0
        PowerOff = 8
        Reboot = 2
        ShutDown = 1
    End Enum

    Private Const EWX_FORCE As Integer = 4

    Private Declare Function ExitWindowsEx Lib "user32" (ByVal uFlags As Integer, ByVal dwReserved As Integer) As Integer

    Public Sub ExitWindows(ByVal how As RestartOptions, ByVal force As Boolean)
        Dim intFlags As Integer = how
        ' With force, Reboot gives 2 Or 4 = 6.
        If force Then intFlags = intFlags Or EWX_FORCE
        ExitWindowsEx(intFlags, 0)
    End Sub
End Class
