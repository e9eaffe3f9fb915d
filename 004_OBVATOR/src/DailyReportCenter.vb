' Gives the report form a column-description type and supplies module helpers for reading from and
' writing to the SQL Server database and for filling WinForms list, tree and grid controls from
' DataTables. DataS is the single read path: GetFirstRecord reduces its DataTable to one string,
' and InsertOrderNetSate and gotoTry call GetFirstRecord before they write. Writes go through
' executeSQL or, in gotoTry, straight through the cnnGlobal connection. g_f_CheckPowerStr combines
' two permission strings of '0'/'1' flags one character at a time.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports DentalLibrary
Imports Excel = Microsoft.Office.Interop.Excel
Imports OBVATOR.modDataBase
Imports OBVATOR.modGlobalparameter
Imports OBVATOR.modGlobalFunction
Partial Public Class frmReport
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds one report column's title, field name, width, grproLib field type and font settings.
    ''' If a constructor caller omits the last three flags, IsTime and IsSP default to -1 and
    ''' IsDetail defaults to 0.
    ''' </summary>
    Protected Class ColumnInfo
        Public m_TitleText As String      '标题
        Public m_FieldName As String      '字段名
        Public m_Width As Integer        '宽度
        Public m_FieldType As grproLib.GRFieldType  'Text字段,Int字段,Bit字段,Float定点数,DateTime 日期        
        Public m_FieldFont As String
        Public m_FieldPiont As String
        Public m_Fieldbold As String
        Public m_IsTime As Int16
        Public m_IsSP As Int16
        Public m_IsDetail As Int16
        Public Sub New(TitleText As String, FieldName As String, Width As Integer, FieldType As grproLib.GRFieldType, FieldFont As String, FieldPiont As String, Fieldbold As String, Optional IsTime As Int16 = -1, Optional IsSP As Int16 = -1, Optional IsDetail As Int16 = 0)
            Me.m_TitleText = TitleText
            Me.m_FieldName = FieldName
            Me.m_Width = Width
            Me.m_FieldType = FieldType
            Me.m_FieldFont = FieldFont
            Me.m_FieldPiont = FieldPiont
            Me.m_Fieldbold = Fieldbold
            Me.m_IsTime = IsTime
            Me.m_IsSP = IsSP
            Me.m_IsDetail = IsDetail
        End Sub
        ''' <summary>
        ''' Returns the title, so a list box that holds ColumnInfo objects shows each column's
        ''' title.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.m_TitleText
        End Function

    End Class

End Class


Module modBusiness


    ''' <summary>
    ''' Marks a mechanic record as tried: it sets TryState to 2, stamps RealTryDate, and puts
    ''' strRemark in front of any existing Remark.
    ''' </summary>
    Public Function gotoTry(ByVal intID As Integer, Optional ByVal strRemark As String = "")

        Try
            Dim intState As String
            '判断当前的状态是下送还是重做，如果是1，状态为1，如果有5，状态为5 
            intState = ""
            intState = GetFirstRecord("select finished from mechanic where id =" & intID & " ")

            ' Only two finished values change: 0 becomes 1 and 4 becomes 5. Any other value is
            ' written back as it was read.
            Select Case intState
                Case 0
                    intState = 1
                Case 4
                    intState = 5
            End Select
            'State说明:state ==>0 加工中,1 完成,2 分单完成，3 存档，5 件数已录入，需要撤下到发货4,待修改
            Dim strSQL As String
            ' Quotes in strRemark are doubled so the text stays inside its SQL string literal, and
            ' IsNull keeps a null Remark from turning the whole concatenation null.
            strSQL = "Update Mechanic set TryState=2,RealTryDate=" & gDatePar & getDateAndTime(modGlobalFunction.[getType].type_Smalldate) & gDatePar & ",Remark='" & Replace(strRemark, "'", "''") & "'+ IsNull(Remark,'') ,finished =" & intState & " where ID=" & intID

            ' The shared connection is used when open; if it is not, it is reopened with a client
            ' cursor first.
            If cnnGlobal.State = adStateOpen Then
                cnnGlobal.Execute(strSQL)

            Else
                cnnGlobal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                cnnGlobal.Open(strConStr)
                cnnGlobal.Execute(strSQL)
            End If

            '操作日志
            SaveBLog("试戴", intID, "")
        Catch ex As Exception
            ' An error is shown to the user and not rethrown, so the caller cannot tell whether
            ' the update and the log entry happened.
            MsgBox(ex.Message)

        End Try


    End Function

End Module

Module modDataBase


    ''' <summary>
    ''' Runs a query through SqlClient and returns all of its rows. The OLE DB provider clause is
    ''' removed from strConStr because SqlConnection does not accept it. The connection is closed in
    ''' Finally even if Fill throws.
    ''' </summary>
    Public Function DataS(ByVal SqlString As String) As DataTable
        sqlConn = New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
        sqlCmd = New SqlCommand("", sqlConn)
        Dim sqlada As SqlDataAdapter

        Dim Dt As DataTable
        sqlada = New SqlDataAdapter(sqlCmd)

        If sqlConn.State = ConnectionState.Open Then
            sqlConn.Close()
        End If

        sqlConn.Open()
        Try
            ' The command timeout is set to 200 seconds.
            sqlCmd.CommandTimeout = 200

            sqlCmd.CommandText = SqlString
            Dt = New DataTable
            sqlada.Fill(Dt)
        Finally
            sqlConn.Close()
        End Try

        Return Dt
    End Function

    '得到数据库里的第一个记录
    Public Function GetFirstRecord(ByVal strSQL As String, Optional ByVal intKind As Integer = 0, Optional ByVal intAll As Integer = 0) As String
        Try

            Dim strValue As String
            strValue = ""
            If intKind = 1 Then
                strValue = "0"
            End If
            Dim strReturn As String
            strReturn = ""
            Dim dtb As New DataTable
            dtb = DataS(strSQL)
            If dtb.Rows.Count > 0 Then
                If intAll = 0 Then


                    If Not IsDBNull(dtb.Rows(0)(0)) Then
                        strValue = dtb.Rows(0)(0)
                    End If

                Else

                    For i = 0 To dtb.Rows.Count - 1
                        If Not IsDBNull(dtb.Rows(i)(0)) Then
                            If strReturn = "" Then
                                strReturn = dtb.Rows(i)(0)
                            Else
                                strReturn = strReturn & "," & dtb.Rows(i)(0)
                            End If


                        End If
                    Next

                    If strReturn <> "" Then
                        strValue = strReturn
                    End If

                End If


            End If
            dtb.Dispose()
            If intKind = 1 Then
                If Not IsNumeric(strValue) Then
                    strValue = 0

                End If
            End If
            Return strValue
        Catch ex As Exception
            If intKind = 1 Then
                Return "0"
            Else
                GetFirstRecord = ""
            End If

            MsgBox(ex.Message & strSQL)
        End Try

    End Function


    ''' <summary>
    ''' Returns True unless UpdateDate throws. On an exception it shows the message together with
    ''' the SQL and returns False.
    ''' </summary>
    Public Function executeSQL(ByVal strSQL As String) As Boolean
        Try

            executeSQL = True
            UpdateDate(strSQL)

        Catch ex As Exception
            executeSQL = False
            MsgBox(ex.Message & strSQL)
        End Try
    End Function


End Module
Module modFunctionality
    ''权限验证,
    Public Function g_f_CheckPowerStr(ByVal strPerson As String, ByVal strSystem As String) As String
        Dim i As Integer
        Dim strAllPerson As String

        strAllPerson = "0000000000000000"
        strAllPerson = strAllPerson & "0000000000000000"
        strAllPerson = strAllPerson & "0000000000000000"
        strAllPerson = strAllPerson & "0000000000000000"
        strAllPerson = strAllPerson & "0000000000000000"
        strAllPerson = strAllPerson & "0000000000000000"
        strAllPerson = strAllPerson & "0000000000000000"
        strAllPerson = strAllPerson & "0000000000000000"
        '初始化strAllPerson 128个 0
        g_f_CheckPowerStr = strAllPerson
        If strPerson.Length <= 0 Then
            Exit Function
        End If


        If strPerson.Length <> strSystem.Length Then
            g_f_CheckPowerStr = strPerson
            Exit Function
        End If
        i = 0
        Dim strTemp As String
        strTemp = ""
        '逐位进行比较
        For i = 0 To strPerson.Length - 1
            '如果有一位是无权限，则整个无权限
            If strPerson.Substring(i, 1) = "0" Or strSystem.Substring(i, 1) = "0" Then
                strTemp = strTemp & "0"

            Else
                strTemp = strTemp & "1"

            End If

        Next

        g_f_CheckPowerStr = strTemp

    End Function
    ''将一个datatable 加载到 ListBox

    Public Sub g_f_FillListBox(ByRef dt As DataTable, ByRef lb As ListBox, ByVal strTxtName As String, ByVal strValueName As String)

        lb.DataSource = Nothing
        lb.DataSource = dt
        lb.DisplayMember = strTxtName
        If strValueName <> "" Then
            lb.ValueMember = strValueName
        End If

    End Sub

    ''将一个datatable 加载到 TreeView 2层
    Public Sub g_f_FillTreeView(ByVal dt As DataTable, ByRef trv As TreeView)
        Dim i As Integer = 0
        Dim intIndex As Integer = 0

        Dim aParentValues As New ArrayList()
        trv.Nodes.Clear()

        For i = 0 To dt.Rows.Count - 1


            intIndex = aParentValues.IndexOf(dt.Rows(i)(0))

            If intIndex >= 0 Then

                trv.Nodes(intIndex).Nodes.Add(dt.Rows(i)(1))

                ' aParentValues and trv.Nodes are filled together after the Clear, so a value's index
                ' in aParentValues is also the index of its top node.
                trv.Nodes(intIndex).Nodes(trv.Nodes(intIndex).Nodes.Count - 1).Tag = dt.Rows(i)(2)

            Else
                aParentValues.Add(dt.Rows(i)(0))
                trv.Nodes.Add(dt.Rows(i)(0))
                trv.Nodes(trv.Nodes.Count - 1).Nodes.Add(dt.Rows(i)(1))
                trv.Nodes(trv.Nodes.Count - 1).Nodes(trv.Nodes(trv.Nodes.Count - 1).Nodes.Count - 1).Tag = dt.Rows(i)(2)

            End If

        Next i
    End Sub
    ''将一个datatable 加载到 DataGridView
    Public Sub g_f_FillDGV(ByVal dt As DataTable, ByRef dgv As DataGridView, ByVal intCol As Integer, Optional ByVal intDT As Integer = -1, Optional ByVal intTag As Integer = -1, Optional ByVal DgvStarCol As Integer = 0)
        Dim i As Integer = 0
        Dim j As Integer = 0

        dgv.Rows.Clear()
        If intDT < 0 Then


            For i = 0 To dt.Rows.Count - 1
                dgv.Rows.Add()
                For j = 0 To intCol - 1
                    dgv.Rows(i).Cells(j + DgvStarCol).Value = dt.Rows(i)(j)

                Next

            Next i
        Else
            For i = 0 To dt.Rows.Count - 1
                dgv.Rows.Add()
                dgv.Rows(i).Cells(intTag).Tag = dt.Rows(i)(intDT)
                For j = 0 To intCol - 1
                    dgv.Rows(i).Cells(j).Value = dt.Rows(i)(j)

                Next

            Next i


        End If

    End Sub
    '   更新订单状态，传状态值,再判读加入Appbehavior
    Public Sub InsertOrderNetSate(ByVal OrderID As Integer, ByVal strState As String)
        Dim intType As Integer
        intType = GetFirstRecord("select Isnull(FontColor,0) FontColor from mechanic Where id =" & OrderID, 1)
        If intType > 0 Then
            executeSQL("Insert Into Appbehavior(Behavior,Appfactureid,State) Values('" & Replace(strState, "'", "''") & "'," & OrderID & ",0) ")
        End If
    End Sub
End Module
