Imports System.IO
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Xml

''' <summary>
''' The database of the run on the SQL Server stand-in (127.0.0.1, port SQLSERVER_PORT or 1433): created on master, the
''' suite's schema and starting rows (Heng9.sql, Heng9Data.sql beside the dll) run in it batch by batch, regedit.xml beside
''' the dll pointing at it as 004's openDB reads it (by position, plain values), and the products and orders searched.
''' Orders: A001 (收模 2024-03-10: 钴铬烤瓷冠 at 11 and 21, 钛支架 at 36), A002 (03-12: 钴铬烤瓷冠 at 46), A003 (03-20, out of
''' the window 03-10..03-12), A004 (03-11, 全瓷冠 only, which no standard name covers). 预交货 = 收模 + 5 days,
''' 录入 = 收模 - 1, 发货 = 收模 + 6.
''' </summary>
Public NotInheritable Class TestDb
    Implements IDisposable

    Public ReadOnly Server As String
    Public ReadOnly Name As String = "c3t" & Guid.NewGuid().ToString("N").Substring(0, 8)
    '钴铬烤瓷冠, 全瓷冠 (烤瓷); 钛支架, 钴铬支架 (支架)
    Public ReadOnly P1, P2, P3, P4 As Integer

    Public Sub New()
        Dim port As String = Environment.GetEnvironmentVariable("SQLSERVER_PORT")
        Server = If(String.IsNullOrEmpty(port) OrElse port = "1433", "127.0.0.1", "127.0.0.1," & port)
        Using conn As New SqlConnection(ConnString("master"))
            conn.Open()
            Call New SqlCommand("CREATE DATABASE " & Name, conn).ExecuteNonQuery()
        End Using
        For Each script As String In {"Heng9.sql", "Heng9Data.sql"}
            For Each batch As String In Regex.Split(File.ReadAllText(Path.Combine(Application.StartupPath, script)), "^\s*GO\s*$", RegexOptions.Multiline)
                If batch.Trim() <> "" Then Exec(batch)
            Next
        Next
        WriteRegedit()
        P1 = AddProduct("烤瓷", "钴铬烤瓷冠")
        P2 = AddProduct("烤瓷", "全瓷冠")
        P3 = AddProduct("支架", "钛支架")
        P4 = AddProduct("支架", "钴铬支架")
        AddOrder("A001", #3/10/2024 9:00:00 AM#, "钴铬烤瓷冠", 11, "钴铬烤瓷冠", 21, "钛支架", 36)
        AddOrder("A002", #3/12/2024 9:00:00 AM#, "钴铬烤瓷冠", 46)
        AddOrder("A003", #3/20/2024 9:00:00 AM#, "钴铬烤瓷冠", 11)
        AddOrder("A004", #3/11/2024 9:00:00 AM#, "全瓷冠", 21)
    End Sub

    ''' <summary>The product set-up the searches use: 钴铬烤瓷冠 exported as 钴铬合金烤瓷牙, 钛支架 a support (纯钛支架).</summary>
    Public Sub StandardSetUp()
        Exec("DELETE FROM StandardName")
        Exec("INSERT INTO StandardName (ProductID,StandardName,IsSupport) VALUES (@p0,@p1,0)", P1, "钴铬合金烤瓷牙")
        Exec("INSERT INTO StandardName (ProductID,StandardName,IsSupport) VALUES (@p0,@p1,1)", P3, "纯钛支架")
    End Sub

    Public Function Query(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
        Using da As New SqlDataAdapter(Command(sql, args, New SqlConnection(ConnString(Name))))
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        End Using
    End Function

    Public Sub Exec(ByVal sql As String, ByVal ParamArray args() As Object)
        Using conn As New SqlConnection(ConnString(Name))
            conn.Open()
            Command(sql, args, conn).ExecuteNonQuery()
        End Using
    End Sub

    Private Function Command(ByVal sql As String, ByVal args() As Object, ByVal conn As SqlConnection) As SqlCommand
        Dim cmd As New SqlCommand(sql, conn)
        For i As Integer = 0 To args.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, args(i))
        Next
        Return cmd
    End Function

    Private Function ConnString(ByVal db As String) As String
        Return "Data Source=" & Server & ";Initial Catalog=" & db & ";User Id=sa;Password=;Pooling=false"
    End Function

    Private Function AddProduct(ByVal kind As String, ByVal name As String) As Integer
        Return CInt(Query("INSERT INTO Product (Kind,Name) VALUES (@p0,@p1); SELECT SCOPE_IDENTITY()", kind, name).Rows(0)(0))
    End Function

    ''' <summary>details: product name and tooth position, in pairs; every detail has colour A2.</summary>
    Private Sub AddOrder(ByVal no As String, ByVal accept As Date, ByVal ParamArray details() As Object)
        Dim id As Integer = CInt(Query("INSERT INTO Mechanic (FactureNo,AcceptDate,DeliverDate,InputDate,SendTime,PName,Area,HName,DName,PSex,PAge) " &
            "VALUES (@p0,@p1,@p2,@p3,@p4,@p5,'北京','仁爱医院','李医生','男','35'); SELECT SCOPE_IDENTITY()",
            no, accept, accept.AddDays(5), accept.AddDays(-1), accept.AddDays(6), "患者" & no).Rows(0)(0))
        For i As Integer = 0 To details.Length - 1 Step 2
            Exec("INSERT INTO MDetail (MID,ToothKind,TPosition,Color) VALUES (@p0,@p1,@p2,'A2')", id, details(i), details(i + 1))
        Next
    End Sub

    ''' <summary>regedit.xml as 004's openDB reads it: items 8-11 of the root are server, database, user, password.</summary>
    Private Sub WriteRegedit()
        Dim names() As String = {"RegID", "RegName", "RegPass", "IsShow", "SavePass", "UserName", "UserPass", "Kind", "Server", "DataBase", "DBUser", "DBPass"}
        Dim values() As String = {"", "", "", "No", "No", "", "", "Client", Server, Name, "sa", ""}
        Dim doc As New XmlDocument
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        Dim root As XmlElement = doc.AppendChild(doc.CreateElement("Regedit"))
        For i As Integer = 0 To names.Length - 1
            root.AppendChild(doc.CreateElement(names(i))).InnerText = values(i)
        Next
        doc.Save(Path.Combine(Application.StartupPath, "regedit.xml"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SqlConnection.ClearAllPools()
    End Sub
End Class

<CollectionDefinition("3C")>
Public Class TestDbCollection
    Implements ICollectionFixture(Of TestDb)
End Class
