Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Warehouse

''' <summary>
''' A database of its own on the SQL Server stand-in (CREATE DATABASE on master, then Heng9.sql's batches) with a
''' warehouse keeper who can log in, and the program's regedit.xml (beside the runner: Application.StartupPath)
''' pointing at it. Message boxes the program shows are answered Yes/OK and their texts kept in Messages.
''' </summary>
Public MustInherit Class WarehouseTest
    Implements IDisposable

    Private Shared ReadOnly Server As String = "127.0.0.1" & ("," & Environment.GetEnvironmentVariable("SQLSERVER_PORT")).TrimEnd(","c)
    Protected ReadOnly DbName As String = "wh" & Guid.NewGuid().ToString("N").Substring(0, 12)
    Protected ReadOnly Messages As New List(Of String)
    Protected Main As frmMain
    Private ReadOnly regedit As String = Path.Combine(Application.StartupPath, "regedit.xml")
    Private ReadOnly savedRegedit As Byte()
    Private ReadOnly logins As New Queue(Of String())

    Protected Sub New()
        Exec("master", "CREATE DATABASE " & DbName)
        Using conn As New SqlConnection(ConnStr(DbName))
            conn.Open()
            For Each batch As String In Regex.Split(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Heng9.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If batch.Trim <> "" Then Call New SqlCommand(batch, conn).ExecuteNonQuery()
            Next
        End Using
        Dim eid As Integer = Insert("insert into Employ (Name,OtherName,Dept,Worked) values ('E001',@p0,'仓库','在职')", "王库管")
        Insert("insert into Users (UName,UPass,PID) values ('wang','pw1',@p0)", eid)
        If File.Exists(regedit) Then savedRegedit = File.ReadAllBytes(regedit)
        File.WriteAllText(regedit, "<?xml version=""1.0"" encoding=""utf-8""?><Regedit><RegID/><RegName/><RegPass/><IsShow>No</IsShow><SavePass>No</SavePass>" &
                          "<UserName/><UserPass/><Kind>Client</Kind><Server>" & Server & "</Server><DataBase>" & DbName & "</DataBase><DBUser>sa</DBUser><DBPass>sa</DBPass></Regedit>")
    End Sub

    Private Shared Function ConnStr(ByVal db As String) As String
        Return "Data Source=" & Server & ";Initial Catalog=" & db & ";User Id=sa;Password=sa;Pooling=false"
    End Function

    Private Function Exec(ByVal db As String, ByVal sql As String, ByVal ParamArray args() As Object) As Object
        Using conn As New SqlConnection(ConnStr(db))
            Dim cmd As New SqlCommand(sql, conn)
            For i As Integer = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(args(i), DBNull.Value))
            Next
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs sql with @p0, @p1… bound to args; returns the new identity (0 if none).</summary>
    Protected Function Insert(ByVal sql As String, ByVal ParamArray args() As Object) As Integer
        Dim id As Object = Exec(DbName, sql & " select @@IDENTITY", args)
        Return If(id Is Nothing OrElse IsDBNull(id), 0, CInt(id))
    End Function

    Protected Function Scalar(ByVal sql As String, ByVal ParamArray args() As Object) As Object
        Return Exec(DbName, sql, args)
    End Function

    ''' <summary>Shows the main window; its login form is answered with each (name, password) in turn.</summary>
    Protected Sub OpenMain(ByVal ParamArray credentials()() As String)
        For Each c As String() In credentials
            logins.Enqueue(c)
        Next
        Main = New frmMain
        Run(Sub() Main.Show())
    End Sub

    Protected Sub LogIn()
        OpenMain({"wang", "pw1"})
        Assert.True(blnLogOk)
    End Sub

    ''' <summary>Opens a child window through the main window's menu item and returns it.</summary>
    Protected Function Open(Of T As Form)(ByVal menu As ToolStripMenuItem) As T
        Run(Sub() menu.PerformClick())
        Return Main.MdiChildren.OfType(Of T)().Single()
    End Function

    ''' <summary>Calls a form's own (private) handler or procedure, answering what it shows.</summary>
    Protected Sub Raise(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object)
        Dim m As MethodInfo = target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Run(Sub() m.Invoke(target, args))
    End Sub

    Protected Shared ReadOnly Enter As New KeyEventArgs(Keys.Enter)

    ''' <summary>Runs action while a timer answers the login form and message boxes (Yes, else OK).</summary>
    Protected Sub Run(ByVal action As Action)
        Dim boxType As Type = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic)
        Dim any As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim t As New Timer With {.Interval = 100}
        Dim busy As Boolean = False
        AddHandler t.Tick, Sub()
                               Dim forms As Form() = Application.OpenForms.Cast(Of Form)().ToArray()
                               Dim box As Form = forms.FirstOrDefault(Function(f) f.GetType() Is boxType AndAlso f.Visible)
                               If box IsNot Nothing Then
                                   Messages.Add(CStr(boxType.GetField("msgbox_text", any).GetValue(box)))
                                   Dim buttons() As Button = CType(boxType.GetField("buttons", any).GetValue(box), Button())
                                   Dim b As Button = buttons.FirstOrDefault(Function(x) x IsNot Nothing AndAlso x.Text = "Yes")
                                   If b Is Nothing Then b = buttons.FirstOrDefault(Function(x) x IsNot Nothing AndAlso x.Text = "OK")
                                   If b Is Nothing Then box.Close() Else b.PerformClick()
                                   Return
                               End If
                               Dim login As frmLogin = forms.OfType(Of frmLogin)().FirstOrDefault(Function(f) f.Visible)
                               If login Is Nothing Or busy Then Return
                               ' Clicked after the tick returns, so that a message box the click shows is answered by a later tick.
                               Dim button As Button = login.cmdCancel
                               If logins.Count > 0 Then
                                   Dim c As String() = logins.Dequeue()
                                   login.txtName.Text = c(0)
                                   login.txtPass.Text = c(1)
                                   button = login.cmdOK
                               End If
                               busy = True
                               login.BeginInvoke(New MethodInvoker(Sub()
                                                                       button.PerformClick()
                                                                       busy = False
                                                                   End Sub))
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Close()
        blnLogOk = False
        If savedRegedit Is Nothing Then File.Delete(regedit) Else File.WriteAllBytes(regedit, savedRegedit)
        SqlConnection.ClearAllPools()
        Try
            Exec("master", "DROP DATABASE " & DbName)
        Catch ex As SqlException
        End Try
    End Sub
End Class
