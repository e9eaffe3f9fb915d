' Shows up to 200 log entries joined with employee names, highest Log.id first, in a grid, and
' lets a button copy every Buy row into BDetail. Both handlers use the shared connection
' modGlobalparameter.cnnGlobal, report errors with a message box and WriteErrLogFile, and close
' any recordset left open.
Imports ADODB
Public Class frmLog
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

#End Region

    ''' <summary>
    ''' Each record gets a new grid row through AddItem, and its three fields go into columns 1 to 3
    ''' of row i + 1, so row 0 and column 0 are never written here.
    ''' </summary>
    Private Sub frmLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rsTemp As Recordset = Nothing
        Try
            Dim Sql As String
            Dim i As Integer
            rsTemp = New Recordset
            sql = "select top 200 Name,Start,CEnd from Log,Employ where Log.Pid = Employ.ID order by Log.id DESC"
            Call rsTemp.Open(sql, modGlobalparameter.cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' Only a positive RecordCount enters the loop, so an empty result, or a count of -1,
            ' leaves the grid unchanged.
            If rsTemp.RecordCount > 0 Then
                rsTemp.MoveFirst()
                For i = 0 To rsTemp.RecordCount - 1
                    msgResult.AddItem("")
                    ' Appending "" turns a DBNull field into an empty string instead of failing.
                    msgResult.set_TextMatrix(i + 1, 1, rsTemp.Fields.Item(0).Value & "")
                    msgResult.set_TextMatrix(i + 1, 2, rsTemp.Fields.Item(1).Value & "")
                    msgResult.set_TextMatrix(i + 1, 3, rsTemp.Fields.Item(2).Value & "")
                    rsTemp.MoveNext()
                    ' Lets the form repaint while up to 200 rows are added.
                    Application.DoEvents()
                Next i
            End If

            rsTemp.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmLog", "frmLog_Load", Err.Description)
            ' If Open itself failed, the recordset is still closed, so the state check avoids a
            ' second error.
            If Not rsTemp Is Nothing AndAlso rsTemp.State <> ObjectStateEnum.adStateClosed Then rsTemp.Close()
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim rsTemp, rs As Recordset
        Try
            Dim Sql As String
            Dim i As Integer
            rsTemp = New Recordset
            rs = New Recordset
            ' All inserts run in one transaction: the commit comes after the last row, and any
            ' error rolls every insert back.
            cnnGlobal.BeginTrans()
            sql = "select Buy.WareName,Buy.WareType,Buy.Num,Price,Unit,ID from Buy"
            Call rsTemp.Open(sql, modGlobalparameter.cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsTemp.RecordCount > 0 Then
                rsTemp.MoveFirst()
                For i = 0 To rsTemp.RecordCount - 1
                    ' The single-row query only supplies an updatable recordset for AddNew; it is
                    ' closed after each insert so the next pass can reopen it.
                    sql = "select top 1 * from BDetail"
                    Call rs.Open(sql, modGlobalparameter.cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                    rs.AddNew()
                    ' Buy.ID is stored as BID in the new BDetail row.
                    rs.Fields.Item("BID").Value = rsTemp.Fields.Item(5).Value
                    rs.Fields.Item("Name").Value = rsTemp.Fields.Item(0).Value
                    rs.Fields.Item("Type").Value = rsTemp.Fields.Item(1).Value
                    ' Null Num, Price and Unit values are skipped, leaving those BDetail columns
                    ' unset.
                    If Not IsDBNull(rsTemp.Fields.Item(2).Value) Then
                        rs.Fields.Item("Num").Value = rsTemp.Fields.Item(2).Value
                    End If
                    If Not IsDBNull(rsTemp.Fields.Item(3).Value) Then
                        rs.Fields.Item("Price").Value = rsTemp.Fields.Item(3).Value
                    End If
                    If Not IsDBNull(rsTemp.Fields.Item(4).Value) Then
                        rs.Fields.Item("Unit").Value = rsTemp.Fields.Item(4).Value
                    End If
                    rs.Update()
                    rs.Close()
                    rsTemp.MoveNext()
                Next i
            End If
            rsTemp.Close()
            cnnGlobal.CommitTrans()
            MsgBox("ok")
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmLog", "frmLog_Load", Err.Description)
            cnnGlobal.RollbackTrans()
            If Not rs Is Nothing AndAlso rs.State <> ObjectStateEnum.adStateClosed Then
                ' A pending AddNew is cancelled first so that the recordset can be closed.
                If rs.EditMode <> EditModeEnum.adEditNone Then rs.CancelUpdate()
                rs.Close()
            End If
            If Not rsTemp Is Nothing AndAlso rsTemp.State <> ObjectStateEnum.adStateClosed Then rsTemp.Close()
        End Try
    End Sub

End Class
