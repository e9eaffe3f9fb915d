Imports System.IO
Imports System.Data.SqlClient
Imports System.Xml

''' <summary>
''' The shared start of the 004 tests (one per test run; test classes take it with &lt;Collection("OBVATOR")&gt;):
''' a new database on the SQL Server stand-in (127.0.0.1, port SQLSERVER_PORT or 1433) made the way the program makes
''' it (frmCreatDB: CREATE DATABASE, osql with Heng9.sql and Heng9Data.sql), regedit.xml beside the test dll pointing
''' at it, and Main: frmMain as the program starts it (frmReg answered 试用, frmLogin logs in as the guest), shown.
''' </summary>
Public NotInheritable Class ObvatorFixture
    Implements IDisposable

    Public ReadOnly Server As String
    Public ReadOnly DBName As String = "heng9t" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Public ReadOnly Main As frmMain
    ''' <summary>Exceptions thrown out of a window's event handlers (WinForms' ThreadException), kept here instead of ending the run.</summary>
    Public ReadOnly ThreadErrors As New List(Of Exception)
    ''' <summary>Texts of the message boxes shown while the database was made and Main started.</summary>
    Public ReadOnly StartTexts As New List(Of String)

    Public Sub New()
        Dim port As String = Environment.GetEnvironmentVariable("SQLSERVER_PORT")
        Server = If(String.IsNullOrEmpty(port) OrElse port = "1433", "127.0.0.1", "127.0.0.1," & port)
        AddHandler Application.ThreadException, Sub(sender, e) ThreadErrors.Add(e.Exception)
        AddOsqlToPath()
        WriteRegedit()
        Using dlg As New Dialogs("OK")
            gDBUserName = "sa"
            gDBPassword = ""
            Dim frm As New frmCreatDB With {.strSource = Server, .strDateName = DBName}
            frm.Show()
            frm.radSQL.Checked = True
            frm.cmdCDB.PerformClick()
            Main = New frmMain()
            Main.Show()
            Do While Main.tmrInit.Enabled            'its first tick sets the globals the child forms size themselves by
                Application.DoEvents()
            Loop
            StartTexts.AddRange(dlg.Texts)
        End Using
    End Sub

    ''' <summary>Runs sql on the test database with @p0, @p1… bound to args; returns the first result set.</summary>
    Public Function Query(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
        Using da As New SqlDataAdapter(sql, "Data Source=" & Server & ";Initial Catalog=" & DBName & ";User Id=sa;Password=;Pooling=false")
            For i As Integer = 0 To args.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, args(i))
            Next
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        End Using
    End Function

    ''' <summary>Runs an insert as Query does; returns the identity it made.</summary>
    Public Function Id(ByVal sql As String, ByVal ParamArray args() As Object) As Integer
        Return CInt(Query(sql & " select @@identity", args).Rows(0)(0))
    End Function

    ''' <summary>regedit.xml as the program reads it by position (item 3 IsShow Yes: frmReg shows; 8-11 the server).</summary>
    Private Sub WriteRegedit()
        Dim values() As String = {"", "", "", "Yes", "No", "DraraVo", "", "Client", Server, DBName, "sa", ""}
        Dim names() As String = {"HardID", "User", "Pass", "IsShow", "IsSave", "Code", "PassWord", "DBKind", "SName", "DBName", "DBUser", "DBPass"}
        Dim doc As New XmlDocument
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        Dim root As XmlElement = doc.AppendChild(doc.CreateElement("item"))
        For i As Integer = 0 To names.Length - 1
            Dim el As XmlNode = root.AppendChild(doc.CreateElement(names(i)))
            If values(i) <> "" Then el.InnerText = values(i)
        Next
        doc.Save(Path.Combine(Application.StartupPath, "regedit.xml"))
    End Sub

    ''' <summary>frmCreatDB starts "osql.exe" from PATH: stubs/osql of this tree (run-tests.sh puts it there as well).</summary>
    Private Shared Sub AddOsqlToPath()
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do While dir IsNot Nothing AndAlso Not File.Exists(Path.Combine(dir, "stubs/osql/osql"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        If dir IsNot Nothing Then Environment.SetEnvironmentVariable("PATH", Path.Combine(dir, "stubs/osql") & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SqlConnection.ClearAllPools()
    End Sub
End Class

<CollectionDefinition("OBVATOR")>
Public Class ObvatorCollection
    Implements ICollectionFixture(Of ObvatorFixture)
End Class
