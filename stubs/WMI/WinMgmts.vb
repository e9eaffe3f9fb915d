' Stand-in for WMI (the COM moniker "WinMgmts:" that GetObject binds on Windows), compiled into the programs that call
' GetObject("WinMgmts:"). There is no COM here: this GetObject, in the program's own namespace, is found before
' Microsoft.VisualBasic's. InstancesOf("Win32_Process") answers from this machine's process list; a Mono program is
' described by the .exe it runs, as Windows would describe it.
Imports System.IO

Friend Module WinMgmts

    Friend Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If PathName IsNot Nothing AndAlso PathName.StartsWith("winmgmts", StringComparison.OrdinalIgnoreCase) Then Return New SWbemServices
        Return Interaction.GetObject(PathName, [Class])
    End Function

    Friend Class SWbemServices
        Public Function InstancesOf(ByVal className As String) As ArrayList
            Dim items As New ArrayList
            If Not className.Equals("Win32_Process", StringComparison.OrdinalIgnoreCase) Then Return items
            For Each p As Process In Process.GetProcesses()
                Try
                    items.Add(New Win32_Process(Describe(p)))
                Catch ex As InvalidOperationException
                    ' the process ended while the list was read
                End Try
            Next
            Return items
        End Function

        Private Shared Function Describe(ByVal p As Process) As String
            Dim cmdline As String = "/proc/" & p.Id & "/cmdline"
            If File.Exists(cmdline) Then
                For Each arg As String In File.ReadAllText(cmdline).Split(ChrW(0))
                    If arg.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then Return Path.GetFileName(arg)
                Next
            End If
            Return p.ProcessName & ".exe"
        End Function
    End Class

    Friend Class Win32_Process
        Public ReadOnly Description As String
        Public Sub New(ByVal description As String)
            Me.Description = description
        End Sub
    End Class

End Module
