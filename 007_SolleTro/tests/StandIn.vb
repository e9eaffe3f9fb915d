Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' A SQL Server stand-in (stubs/SqlServer) of the tests' own, on a free port of 127.0.0.1 with a fresh data folder,
''' started with --password so that any other password is refused as SQL Server refuses a login.
''' </summary>
Public NotInheritable Class StandIn
    Implements IDisposable

    Public Const Password As String = "S0lleTro"
    Public ReadOnly Server As String
    Private ReadOnly dataDir As String = Path.Combine(Path.GetTempPath(), "solletro-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly proc As Process

    Public Sub New()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory, dll As String = Nothing
        Do While dir IsNot Nothing
            dll = Path.Combine(dir, "stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll")
            If File.Exists(dll) Then Exit Do
            dir = Path.GetDirectoryName(dir)
        Loop
        If dir Is Nothing Then Throw New FileNotFoundException("stubs/SqlServer is not built")
        proc = Process.Start(New ProcessStartInfo("dotnet", """" & dll & """ --data """ & dataDir & """ --port " & port & " --password " & Password) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Dim line As String
        Do
            line = proc.StandardOutput.ReadLine()
        Loop Until line Is Nothing OrElse line.Contains("listening")
        Server = "127.0.0.1," & port
    End Sub

    ''' <summary>Runs sql in db, with @p0, @p1… bound to args; returns the first result set.</summary>
    Public Function Query(ByVal db As String, ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
        Using da As New SqlDataAdapter(sql, "Data Source=" & Server & ";Initial Catalog=" & db & ";User Id=sa;Password=" & Password & ";Pooling=false")
            For i As Integer = 0 To args.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, args(i))
            Next
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        SqlConnection.ClearAllPools()
        Try
            proc.Kill()
            proc.WaitForExit()
        Catch ex As InvalidOperationException
        End Try
        Try
            Directory.Delete(dataDir, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
