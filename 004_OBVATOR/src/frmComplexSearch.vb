' Fills the search form's drop-down lists from the database: areas, product kinds, big kinds,
' first-level kinds, product names, colours and materials. Each loader opens an ADODB recordset on
' the shared connection cnnGlobal, steps through it RecordCount times, adds the non-null values to
' its combo box and closes it. selectKind calls SecondKind first, so the second-level kind lists
' reflect whatever lstFirstKind holds at that moment. selectPro reads strInputKind, which ReadXML
' sets, so ReadXML has to run before selectPro for the chosen ordering to apply.
Partial Public Class frmComplexSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Product-list ordering switch: "1" orders names by Frequency descending, and any other value
    ''' orders them by Name.
    ''' </summary>
    Private strInputKind As String
    Friend WithEvents cboPro As System.Windows.Forms.ComboBox
    Friend WithEvents cboColor As System.Windows.Forms.ComboBox
    Friend WithEvents cboMaterial1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboKind As System.Windows.Forms.ComboBox
    Friend WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents cboProKind As System.Windows.Forms.ComboBox
    Friend WithEvents cboProBigKind As System.Windows.Forms.ComboBox
    Friend WithEvents cboFirstKind As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' First-level kinds already picked; their names narrow the second-level kind query in
    ''' SecondKind.
    ''' </summary>
    Friend WithEvents lstFirstKind As System.Windows.Forms.ListBox

#Region "状态设置"
    Private Function getArea()
        Dim rs As New ADODB.Recordset
        Dim strSelect As String
        ' Unlike the other loaders, this box is cleared before the query, so it ends up holding
        ' just "全部" when no areas come back.
        Me.cboArea.Items.Clear()
        Me.cboArea.Items.Add("全部")
        strSelect = "select distinct Area from Hospital"
        ' Character 30 of gUserPurview is the permission flag; when it isn't 1, areas of hospitals
        ' marked IsVip=1 are left out.
        If Not gUserPurview.Substring(29, 1) = 1 Then
            strSelect = strSelect & " where IsVip<>1"
        End If
        strSelect = strSelect & " order by Area"
        rs.Open(strSelect, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            For i As Integer = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields("Area").Value) Then
                    ' Empty area strings are skipped as well as nulls, so "全部" is never followed
                    ' by a blank entry.
                    If rs.Fields("Area").Value <> "" Then
                        Me.cboArea.Items.Add(rs.Fields("Area").Value)
                    End If
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Function
    Private Sub SecondKind()
        Dim strSelect As String = ""
        Dim rs As New ADODB.Recordset
        Dim strFirstKind As String = ""

        ' With nothing picked, all distinct Kind values from Product are listed; otherwise only
        ' SecondKind names under the picked first-level kinds.
        If Me.lstFirstKind.Items.Count <= 0 Then
            strSelect = "select distinct Kind from Product order by Kind "
        Else
            For i As Integer = 0 To Me.lstFirstKind.Items.Count - 1
                If strFirstKind = "" Then
                    ' Builds a quoted IN list and doubles apostrophes so a name can't end the
                    ' literal early, e.g. items A and B'C give 'A','B''C'.
                    strFirstKind = "'" & Me.lstFirstKind.Items(i).ToString().Replace("'", "''") & "'"
                Else
                    strFirstKind = strFirstKind & ",'" & Me.lstFirstKind.Items(i).ToString().Replace("'", "''") & "'"
                End If
            Next
            '查找二级部类
            strSelect = "select KindName from SecondKind sk " & _
                        " join FirstKind fk on sk.FirstKindID=fk.ID "
            If strFirstKind.Trim <> "" Then
                strSelect = strSelect & " Where FirstKindName IN (" & strFirstKind & ")"
            End If
            strSelect = strSelect & " Order by KindName "
        End If
        rs.Open(strSelect, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            ' Both boxes are cleared only when rows come back, so an empty result keeps their
            ' earlier items; cboKind gets the "全部" option and cboProKind doesn't.
            Me.cboKind.Items.Clear()
            Me.cboProKind.Items.Clear()
            Me.cboKind.Items.Add("全部")
            For i As Integer = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields(0).Value) Then
                    Me.cboKind.Items.Add(rs.Fields(0).Value)
                    Me.cboProKind.Items.Add(rs.Fields(0).Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Sub

    Private Function selectKind()
        '查找成品大类  edit by 2007-01-04
        Dim strKind As String = ""
        Dim rs As New ADODB.Recordset
        ' Runs first so the kind boxes are refreshed together with the big-kind and first-level
        ' lists below.
        SecondKind()    '查找二级部类
        strKind = "select distinct BigKind from Product"
        rs.Open(strKind, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            Me.cboProBigKind.Items.Clear()
            For i As Integer = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields("BigKind").Value) Then
                    Me.cboProBigKind.Items.Add(rs.Fields("BigKind").Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()

        ' The same recordset object is reopened here, which works because it was closed just
        ' above.
        strKind = "select FirstKindName from FirstKind order by FirstKindName "
        rs.Open(strKind, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            Me.cboFirstKind.Items.Clear()
            For i As Integer = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields("FirstKindName").Value) Then
                    Me.cboFirstKind.Items.Add(rs.Fields("FirstKindName").Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Function

    Private Function selectPro()
        Dim strPro As String
        Dim rs As New ADODB.Recordset

        ' Frequency sits in the select list because SQL requires ORDER BY columns to appear there
        ' when DISTINCT is used, so a name stored with two frequencies shows up twice.
        If Me.strInputKind = "1" Then
            strPro = "select distinct Name,Frequency from Product order by Frequency desc"
        Else
            strPro = "select distinct Name from Product order by Name"
        End If

        rs.Open(strPro, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            Me.cboPro.Items.Clear()
            For i As Integer = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields("Name").Value) Then
                    Me.cboPro.Items.Add(rs.Fields("Name").Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Function

    Private Function selectColor()
        Dim strColor As String
        Dim rs As New ADODB.Recordset
        strColor = "select * from Color"
        rs.Open(strColor, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            Me.cboColor.Items.Clear()
            For i As Integer = 0 To rs.RecordCount - 1
                ' Only the Code column of Color is shown, although every column is fetched.
                If Not IsDBNull(rs.Fields("Code").Value) Then
                    Me.cboColor.Items.Add(rs.Fields("Code").Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Function

    Private Function selectMaterial()
        Dim strMaterial As String
        Dim rs As New ADODB.Recordset

        ' Only PJ rows flagged IsMaterial=1 count as materials.
        strMaterial = "select distinct Name from PJ where IsMaterial=1" '查找材料
        rs.Open(strMaterial, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            Me.cboMaterial1.Items.Clear()
            For i As Integer = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields("Name").Value) Then
                    Me.cboMaterial1.Items.Add(rs.Fields("Name").Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Function

    Private Function ReadXML()
        ' Stores the "InPut"/"Index" setting that selectPro uses to choose between frequency and
        ' name ordering.
        strInputKind = ReadTheOneXmlNode("InPut", "Index", "")
    End Function
#End Region
End Class
