' Builds the detail grid of a grproLib report from one print panel's column definitions stored in
' the database. For each configured column, GetTableContent adds one or more ColumnInfo entries to
' ColumnLst and one SELECT expression: a plain field, a money sum, a count, a status text,
' tooth-position functions or a hospital price. As it goes it collects GROUP BY keys and the names
' of the tables to join. It then joins the tables through GetTwoTableRelation and PublicWhere,
' merges ColOrderBy into an ORDER BY, sets QuerySQL and adds the TotalSub and SendNo parameters.
' Finally it creates the styled grid columns and, when GroupKindStr is set, one group whose header
' and footer come from SetReportTitle and GetTableTail.
Imports grproLib

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region " 动态报表设计和生成 " '这里添加了分页统计

    ''' <summary>
    ''' Works on form-level state: Report, ColumnLst, TableNameLst, lstSumMoney, StrMegerColumns and
    ''' FacNo. ColumnLst and lstSumMoney are only appended to here and never cleared. Every
    ''' exception is caught at the end of the method, so a failure can leave the report partly
    ''' built.
    ''' </summary>
    Private Sub GetTableContent(ByVal PanelID As Integer)
        Try
            Dim i As Integer = 0
            Dim tb As New DataTable
            Dim tbField As New DataTable
            ' Seeded with the same two base tables as TableNameLst. Further tables are appended to
            ' both only when TableNameLst lacks them, so the two lists stay in step.
            Dim strTable As String = "mechanic,mdetail"
            Dim strFields As String = ""
            ' Holds "table,field,fieldState" keys so that a definition listed twice adds only one
            ' SELECT expression. It is also searched later for "mdetail,toothkind,0" before
            ' BinmaterialDoc is called.
            Dim al As New ArrayList
            Dim strFieldState As String = ""
            Dim strGroupBy As String = ""
            ' Becomes 1 once any aggregate expression is emitted. Only then is strGroupBy appended
            ' to the query.
            Dim iSum As Integer = 0
            Dim strWhere As String = ""
            Dim x As New ArrayList

            Dim aw As New ArrayList
            '(注意，下面这句必须和外部表格固定格式一致)
            TableNameLst.Clear()
            TableNameLst.Add("mechanic")
            TableNameLst.Add("mdetail")
            Dim sqlcomm As String = ""
            ' Collects, separated by ';', the grid field names of columns flagged ColumMerger = 1,
            ' for example "RSub;HName".
            StrMegerColumns = ""
            ' The left joins give one row per printTable entry of the panel, in ColNum order.
            ' Columns are later read by position: 0 is the title, 1 the field name, 2 the field
            ' type, 3 the width and 8 the table name. Isposition and fieldState are defaulted to 0
            ' so that the equality tests below never meet DBNull.
            sqlcomm = "select pt.colName,fieldName,fieldType,colWidth,isnull(Isposition,0) Isposition,fieldfont,fieldsize, fieldbold,tableName ,isnull(fieldState,0) fieldState , ColumTime, ColumTimeSP, ColumTimeDetail,ColumMerger " & _
                       "  from printpanel p " & _
                       " left join printTable pt on p.id= pt.panelID " & _
                       " left join printField pf on pt.fieldID=pf.id " & _
                       " where  p.id =" & PanelID & _
                       "  order by ColNum "
            tb = DataS(sqlcomm)
            ' Each row drives two independent steps: the If chain below adds grid columns to
            ' ColumnLst, and the block guarded by al builds the matching SQL expression. The grid
            ' field names must equal the SQL aliases built in the second step.
            For i = 0 To tb.Rows.Count - 1
                ' A position row yields five columns: its own, plus A, B, C and D, which are later
                ' given zero width and shown through field boxes. Passing -1 for the time flags
                ' keeps them out of date formatting.
                If tb.Rows(i).Item("Isposition") = 1 Then       'IsPosition指的是定位按钮选项
                    ColumnLst.Add(New ColumnInfo(tb.Rows(i)(0).ToString(), tb.Rows(i)(1).ToString(), CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftString, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), -1, -1, 0))

                    ColumnLst.Add(New ColumnInfo("A", "A", CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftString, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), -1, -1, 0))
                    ColumnLst.Add(New ColumnInfo("B", "B", CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftString, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), -1, -1, 0))
                    ColumnLst.Add(New ColumnInfo("C", "C", CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftString, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), -1, -1, 0))
                    ColumnLst.Add(New ColumnInfo("D", "D", CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftString, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), -1, -1, 0))
                ElseIf tb.Rows(i).Item("fieldState") = 1 Or tb.Rows(i).Item("fieldState") = 2 Then        '重新定义列汇总方式
                    If tb.Rows(i).Item("fieldState") = 1 Then         '金额汇总
                        Dim str As String = ""
                        If tb.Rows(i).Item("fieldName").ToString = "Price" Then
                            str = "SumMoney"
                        Else
                            str = "SumRMoney"
                        End If
                        ColumnLst.Add(New ColumnInfo(tb.Rows(i)(0).ToString(), str, CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftFloat, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), -1, -1, 0))
                        ' Records the alias. Of these names, only "Sub" is looked up later, for
                        ' the TotalSub parameter.
                        lstSumMoney.Add(str)
                    Else                                                          '个数汇总
                        ColumnLst.Add(New ColumnInfo(tb.Rows(i)(0).ToString(), "CountNum", CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftFloat, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), -1, -1, 0))
                    End If
                ElseIf tb.Rows(i).Item(1).ToString.ToLower = "rprice" And tb.Rows(i).Item(8).ToString.ToLower = "mechanic" Then
                    ' Mechanic's RPrice is bound as RSub because the SQL branch below selects it
                    ' "as RSub". Its merge entry therefore uses the alias rather than the field
                    ' name.
                    ColumnLst.Add(New ColumnInfo(tb.Rows(i)(0).ToString(), "RSub", CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftFloat, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), -1, -1, 0))
                    If tb.Rows(i).Item("ColumMerger") = 1 Then
                        If StrMegerColumns = "" Then
                            StrMegerColumns = "RSub"
                        Else
                            StrMegerColumns = StrMegerColumns & ";RSub"
                        End If
                    End If
                Else
                    ' Marks that the TotalSub report parameter must be computed after the query is
                    ' built.
                    If tb.Rows(i).Item("fieldName") = "Sub" Then
                        lstSumMoney.Add("Sub")
                    End If
                    If tb.Rows(i).Item("fieldName") = "Factureno" Then
                        FacNo = True
                    End If
                    ' The type text is trimmed and compared case-insensitively. Varchar, DateTime,
                    ' int and decimal map to the grproLib string, date, integer and float types.
                    ' Any other type adds no grid column, but the field still goes into the SQL
                    ' below.
                    If String.Equals(Trim(tb.Rows(i)(2).ToString()), "Varchar", StringComparison.CurrentCultureIgnoreCase) Then
                        ColumnLst.Add(New ColumnInfo(tb.Rows(i)(0).ToString(), tb.Rows(i)(1).ToString(), CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftString, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), tb.Rows(i).Item("ColumTime"), tb.Rows(i).Item("ColumTimeSP"), tb.Rows(i).Item("ColumTimeDetail")))
                    ElseIf String.Equals(Trim(tb.Rows(i)(2).ToString()), "DateTime", StringComparison.CurrentCultureIgnoreCase) Then
                        ColumnLst.Add(New ColumnInfo(tb.Rows(i)(0).ToString(), tb.Rows(i)(1).ToString(), CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftDateTime, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), tb.Rows(i).Item("ColumTime"), tb.Rows(i).Item("ColumTimeSP"), tb.Rows(i).Item("ColumTimeDetail")))
                    ElseIf String.Equals(Trim(tb.Rows(i)(2).ToString()), "int", StringComparison.CurrentCultureIgnoreCase) Then
                        ColumnLst.Add(New ColumnInfo(tb.Rows(i)(0).ToString(), tb.Rows(i)(1).ToString(), CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftInteger, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), tb.Rows(i).Item("ColumTime"), tb.Rows(i).Item("ColumTimeSP"), tb.Rows(i).Item("ColumTimeDetail")))
                    ElseIf String.Equals(Trim(tb.Rows(i)(2).ToString()), "decimal", StringComparison.CurrentCultureIgnoreCase) Then
                        ColumnLst.Add(New ColumnInfo(tb.Rows(i)(0).ToString(), tb.Rows(i)(1).ToString(), CInt(tb.Rows(i)(3)), grproLib.GRFieldType.grftFloat, tb.Rows(i)("fieldfont"), tb.Rows(i)("fieldsize"), tb.Rows(i)("fieldbold"), tb.Rows(i).Item("ColumTime"), tb.Rows(i).Item("ColumTimeSP"), tb.Rows(i).Item("ColumTimeDetail")))
                    End If
                    ' Plain columns enter the merge list under their raw field name, e.g. "HName"
                    ' becomes "HName" or ";HName" depending on whether the list is empty.
                    If tb.Rows(i).Item("ColumMerger") = 1 Then
                        If StrMegerColumns = "" Then
                            StrMegerColumns = tb.Rows(i)(1).ToString()
                        Else
                            StrMegerColumns = StrMegerColumns & ";" & tb.Rows(i)(1).ToString()
                        End If
                    End If
                End If

                ' Table names are lower-cased before the duplicate check. For example, rows from
                ' mdetail, hospital and hospital turn strTable into "mechanic,mdetail,hospital".
                If TableNameLst.IndexOf(tb.Rows(i)(8).ToString.ToLower) < 0 Then
                    TableNameLst.Add(tb.Rows(i)(8).ToString.ToLower)
                    If strTable = "" Then
                        strTable = tb.Rows(i)(8).ToString.ToLower
                    Else
                        strTable = strTable + "," + tb.Rows(i)(8).ToString.ToLower
                    End If
                End If


                ' The key has the form "mdetail,toothkind,0". A second row with the same table,
                ' field and state is skipped entirely.
                If al.IndexOf(tb.Rows(i)(8).ToString.ToLower + "," + tb.Rows(i)(1).ToString.ToLower + "," + tb.Rows(i).Item("fieldState").ToString.ToLower) < 0 Then
                    strFieldState = ""
                    al.Add(tb.Rows(i)(8).ToString.ToLower + "," + tb.Rows(i)(1).ToString.ToLower + "," + tb.Rows(i).Item("fieldState").ToString.ToLower)
                    If tb.Rows(i).Item("fieldState") = 1 Then
                        If tb.Rows(i)(1).ToString.ToLower = "price" Then
                            strFieldState = " SumMoney "
                        Else
                            strFieldState = " SumRMoney "
                        End If

                        ' Under IsFree, a money field listed in lstMoney sums to a constant,
                        ' giving " Sum(0)  SumMoney ". Otherwise the Price sum treats rows with
                        ' Isfree=1 or Sub=0 as 0. For example, Price from mdetail becomes " Sum(
                        ' Case when (Isfree=1 or Sub=0) then 0 else (mdetail.Price) end )
                        ' SumMoney ". Other money fields exclude only Isfree=1.
                        If lstMoney.IndexOf(tb.Rows(i)(1).ToString.ToLower) >= 0 And IsFree Then
                            strFieldState = " Sum(0) " & strFieldState
                        Else
                            If tb.Rows(i)(1).ToString.ToLower = "price" Then
                                strFieldState = " Sum( Case when (Isfree=1 or Sub=0) then 0 else (" & tb.Rows(i)(8) & "." & tb.Rows(i)(1) & ") end ) " & strFieldState
                            Else
                                strFieldState = " Sum( Case when Isfree=1 then 0 else (" & tb.Rows(i)(8) & "." & tb.Rows(i)(1) & ") end ) " & strFieldState
                            End If
                        End If
                        iSum = 1
                    ElseIf tb.Rows(i).Item("fieldState") = 2 Then
                        ' A count column counts non-null values of table.field under the alias
                        ' CountNum.
                        strFieldState = " Count(" & tb.Rows(i)(8) & "." & tb.Rows(i)(1) & ") CountNum  "
                        iSum = 1
                    ElseIf tb.Rows(i).Item("fieldState") = 3 Then
                        ' State 3 produces a computed text column. FactureState joins labels
                        ' derived from IsFree, TryState and ReDoKind, so those three columns must
                        ' be GROUP BY keys. Each key is added only if its lower-case name is not
                        ' already a substring of the clause.
                        If tb.Rows(i)(1) = "FactureState" Then
                            strFieldState = "(case  Isnull(IsFree,0) when 1 then '免费 ' else '' end )+  (case isnull(TryState,0) when 1 then '未试戴 ' when 2 then '试戴中 ' when 3 then '试戴返回 '  else '' end )+  (case isnull(ReDoKind,-1) when 0 then '返修' when 1 then '重做' else '' end ) FactureState "
                            If strGroupBy = "" Then
                                strGroupBy = " Group by isfree,trystate,redokind"
                            Else
                                If strGroupBy.IndexOf("isfree") < 0 Then
                                    strGroupBy = strGroupBy & ",isfree "
                                End If
                                If strGroupBy.IndexOf("trystate") < 0 Then
                                    strGroupBy = strGroupBy & ",trystate "
                                End If
                                If strGroupBy.IndexOf("redokind") < 0 Then
                                    strGroupBy = strGroupBy & ",redokind "
                                End If
                            End If
                        Else
                            ' Any other state-3 field becomes CurrentProcedure. It is empty when
                            ' Finished is 1 or 5; otherwise it is the DProcedure of the MProcedure
                            ' row with the highest ID for the current mechanic.ID. That is why
                            ' mechanic.ID and Finished are grouped.
                            strFieldState = " ( case when isnull(Finished,0) in(1,5) then ''  else (select DProcedure from MProcedure where id =(select max(ID) from MProcedure Where MID =mechanic.ID)) end ) CurrentProcedure  "
                            If strGroupBy = "" Then
                                strGroupBy = " Group by  mechanic.ID,Finished "
                            Else
                                strGroupBy = strGroupBy & ",mechanic.ID ,Finished "
                            End If
                        End If
                    Else
                        If tb.Rows(i)("Isposition") = 1 Then
                            ' The four dbo.getPos* scalar functions produce columns aliased A to
                            ' D, matching the hidden grid columns added for position rows. Their
                            ' arguments MID, toothkind and isfree become grouping keys.
                            strFieldState = " dbo.getPosA(MID,ToothKind) as A ,dbo.getPosB(MID,ToothKind) as B,dbo.getPosC(MID,ToothKind) as C,dbo.getPosD(MID,ToothKind) as D " '针位

                            If strGroupBy = "" Then
                                strGroupBy = " Group by  MID,toothkind,isfree "
                            Else
                                strGroupBy = strGroupBy & ",MID ,toothkind,isfree "
                            End If
                        Else
                            ' Under IsFree, a money field is replaced by the constant 0 aliased
                            ' "sub", whatever the field's own name is.
                            If lstMoney.IndexOf(tb.Rows(i)(1).ToString.ToLower) >= 0 And IsFree Then
                                strFieldState = 0 & " sub "
                            ElseIf lstMoney.IndexOf(tb.Rows(i)(1).ToString.ToLower) >= 0 And Trim(tb.Rows(i)(1).ToString.ToLower) <> "sub" And Trim(tb.Rows(i)(8).ToString.ToLower) <> "mechanic" Then
                                ' With PrintDefinPrice = 1, a hospital-specific price is tried
                                ' first. The "min" plus field column of Pvalue (for example
                                ' minPrice) is read for the row's HName hospital and ToothKind. If
                                ' none is found (the -1 case), the average is used; otherwise the
                                ' field's own Pvalue value is used, or 0 when that is missing.
                                If PrintDefinPrice = 1 Then
                                    strFieldState = " Case Isnull((select top 1 min" & tb.Rows(i)(1)
                                    strFieldState = strFieldState & " from Pvalue P  "
                                    strFieldState = strFieldState & " join Hospital h on P.hid=h.id And PName = ToothKind Where h.name=HName ),-1)  "
                                    strFieldState = strFieldState & " when  -1 then Cast( Sum(" & tb.Rows(i)(8) & "." & tb.Rows(i)(1).ToString.ToLower & ")/Count(Mdetail.MID) as decimal(10,2) ) "
                                    strFieldState = strFieldState & " else Isnull((Select top 1 " & tb.Rows(i)(1).ToString.ToLower & " from pvalue Where HID"
                                    strFieldState = strFieldState & " =(select id from hospital where name=HName) and PName =Toothkind),0) end  "
                                    strFieldState = strFieldState & tb.Rows(i)(1).ToString.ToLower
                                    iSum = 1

                                    ' The price lookup depends on ToothKind and HName per row, so
                                    ' both become grouping keys. Each is checked by substring
                                    ' before adding, to avoid duplicates.
                                    If strGroupBy = "" Then
                                        strGroupBy = " Group by  Mdetail.toothkind,hname"
                                    Else
                                        If strGroupBy.IndexOf("toothkind") < 0 Then
                                            strGroupBy = strGroupBy & ",Mdetail.toothkind "
                                        End If
                                        If strGroupBy.IndexOf("hname") < 0 Then
                                            strGroupBy = strGroupBy & ",hname "
                                        End If
                                    End If
                                Else
                                    ' Example: three grouped detail rows with Price 100, 100 and
                                    ' 100 give Cast(300/3 as decimal(10,2)), which is 100.00.
                                    strFieldState = " Cast( Sum(" & tb.Rows(i)(8) & "." & tb.Rows(i)(1).ToString.ToLower & ")/Count(Mdetail.MID) as decimal(10,2) ) " & tb.Rows(i)(1).ToString.ToLower
                                    iSum = 1
                                End If


                            ElseIf tb.Rows(i)(1).ToString.ToLower = "redokind" Then
                                ' A null redokind becomes -1 and falls to the empty label. 1 and 0
                                ' map to the two labels shown. The raw column is grouped unless
                                ' "redokind" already appears in the clause.
                                strFieldState = "(Case Isnull(" & tb.Rows(i)(8) & "." & tb.Rows(i)(1).ToString.ToLower & ",-1) When 1 then '重做' When 0 then '返修' else '' end )  redokind "
                                If strGroupBy = "" Then
                                    strGroupBy = " Group by  " & tb.Rows(i)(8) & "." & tb.Rows(i)(1).ToString.ToLower
                                Else
                                    If strGroupBy.IndexOf("redokind") < 0 Then
                                        strGroupBy = strGroupBy + "," & tb.Rows(i)(8) & "." & tb.Rows(i)(1).ToString.ToLower
                                    End If
                                End If
                            Else
                                ' A plain field is selected as table.field and always added to
                                ' GROUP BY. As a result, when any aggregate is present, every
                                ' plain column is a grouping key.
                                strFieldState = tb.Rows(i)(8) & "." & tb.Rows(i)(1).ToString.ToLower

                                If tb.Rows(i)(1).ToString.ToLower = "rprice" And tb.Rows(i).Item(8).ToString.ToLower = "mechanic" Then strFieldState = strFieldState & " as RSub "
                                If strGroupBy = "" Then
                                    strGroupBy = " Group by  " & tb.Rows(i)(8) & "." & tb.Rows(i)(1).ToString.ToLower
                                Else
                                    strGroupBy = strGroupBy + "," & tb.Rows(i)(8) & "." & tb.Rows(i)(1).ToString.ToLower
                                End If
                            End If
                        End If
                    End If
                    ' Expressions are joined with commas in panel column order, which is also the
                    ' order the grid columns were added.
                    If strFields = "" Then
                        strFields = strFieldState
                    Else
                        strFields = strFields + "," + strFieldState
                    End If
                End If

            Next
            ' strTable is seeded with two tables and never emptied, so in practice this exit
            ' happens only when no expression was built.
            If strTable = "" Or strFields = "" Then Exit Sub


            Report.InsertDetailGrid()
            ' The OLE DB provider name is prepended to the ADO.NET connection string of sqlConn,
            ' so the report's recordset can open the same database.
            Report.DetailGrid.Recordset.ConnectionString = "Provider=SQLOLEDB.1;" + sqlConn.ConnectionString

            If TableNameLst.Count > 1 Then
                ' A pvalue table is always joined together with hospital, so the relation lookup
                ' can link the two.
                If TableNameLst.IndexOf("pvalue") > -1 And TableNameLst.IndexOf("hospital") < 0 Then
                    TableNameLst.Add("hospital")
                    strTable = strTable + ",hospital"
                End If
                ' GetTwoTableRelation appends join conditions for the listed tables to strWhere. A
                ' return value of 0 abandons the build, with the grid already inserted.
                If GetTwoTableRelation(TableNameLst, strWhere) = 0 Then Exit Sub
                ' The constant-true condition lets the relation and PublicWhere fragments be
                ' appended with their own leading connectors.
                strWhere = " Where 1= 1" + strWhere + PublicWhere
            Else
                strWhere = " Where 1= 1" + PublicWhere
            End If
            Dim strSql As String = ""
            Dim F As Boolean = False
            Dim strOrderBy As String = ""
            ' When factureno is selected, a zero-width MID column is added, and MID is added to
            ' the fields and to any existing GROUP BY. This lets the ORDER BY below sort by mid.
            If strFields.IndexOf("factureno") > -1 Then
                ColumnLst.Add(New ColumnInfo("MID", "MID", 0, grproLib.GRFieldType.grftInteger, "宋体", 9, 0, -1, -1, 0))
                If strFields.IndexOf(",MID ") < 0 Then
                    strFields = strFields + ",MID "
                End If
                If strGroupBy <> "" And strGroupBy.IndexOf(",MID ") < 0 Then
                    strGroupBy = strGroupBy + ",MID "
                End If
            End If
            ' DISTINCT is applied on top of any grouping. GROUP BY is appended below, and ORDER BY
            ' is appended only when QuerySQL is set.
            strSql = "select  distinct " & strFields & " from " & strTable & strWhere
            ' F is set true unconditionally, so the final QuerySQL always takes the branch that
            ' appends strOrderBy.
            F = True
            If ColOrderBy.Length > 0 Then
                Dim a As Integer = 0
                Dim idx As Integer = 0
                Dim bl As New ArrayList
                Dim strColList As String = ""
                ' ColOrderBy loses its "order by" text and is lower-cased. Only terms whose name,
                ' with "desc" removed, occurs after the start of strFields are kept. For example,
                ' "order by HName,FactureNo desc" keeps "factureno desc" when strFields contains
                ' "mdetail.factureno".
                strOrderBy = Trim(ColOrderBy.Replace("order by", "")).ToLower()
                Dim lstorder As New ArrayList
                Dim temList() As String = strOrderBy.Split(",")
                strOrderBy = ""
                For a = 0 To temList.Length - 1
                    If strFields.IndexOf(Trim(temList(a).Replace("desc", ""))) > 0 Then   '分隔排序的关键字
                        lstorder.Add(temList(a))
                    End If
                Next
                If lstorder.Count > 0 Then
                    ' The keyword is written in upper case so that the Replace("ORDER BY ", "")
                    ' further down can strip it again.
                    strOrderBy = " ORDER BY "
                    For a = 0 To lstorder.Count - 1
                        If a = 0 Then
                            strOrderBy += lstorder(a)
                        Else
                            strOrderBy += "," & lstorder(a)
                        End If
                    Next
                End If

            End If


            If iSum = 1 Then
                strSql = strSql + strGroupBy
                ' A Binmaterial clause is appended only in the grouped case, when plain
                ' mdetail.toothkind is selected and NoBinmaterial is 0. BinmaterialDoc receives
                ' the collected keys and the table list.
                If al.IndexOf("mdetail,toothkind,0") > -1 And NoBinmaterial = 0 Then
                    strSql = strSql + BinmaterialDoc(al, strTable)
                End If
            Else

            End If


            '处理统计问题
            If lstSumMoney.IndexOf("Sub") > -1 Then
                ' Under IsFree, TotalSub is 0. Otherwise Sub is summed over distinct (MID, sub)
                ' pairs, so a value repeated on several detail rows of one MID counts once. For
                ' example, MID 7 with two rows of sub 50 adds 50, not 100.
                If IsFree Then
                    tbField = DataS("Select 0 ")
                Else
                    tbField = DataS("Select Sum(Sub) From ( Select  distinct MID,sub from " & strTable & strWhere & ") QQ ")
                End If
                If tbField.Rows.Count > 0 Then
                    ' The parameter is written at index 1, the first slot of the 1-based
                    ' collection, right after it is added.
                    Report.Parameters.Add()
                    Report.Parameters.Item(1).Name = "TotalSub"
                    Report.Parameters.Item(1).Value = tbField.Rows(0).Item(0)
                End If

            End If
            ' A SendNo parameter is added only when the panel has a SendNo print item. Its value
            ' is the SendNum of the first send record linked to any MID in the filtered set.
            If modDataBase.GetFirstRecord("select count(ID) from printitems where PanelID =" & Me.PanelID & " and ItemField='SendNo'", 1, 0) > 0 Then
                tbField = DataS("Select top 1 SendNum from sendinfo si join senddetail sd on si.id=sd.siid Where mid in ( Select  MID from " & strTable & strWhere & ")  ")
                If tbField.Rows.Count > 0 Then
                    i = 1
                    ' The parameter lands after any existing ones. For example, when TotalSub
                    ' exists, SendNo goes to index 2.
                    If Report.Parameters.Count > 0 Then i = Report.Parameters.Count + 1
                    Report.Parameters.Add()
                    Report.Parameters.Item(i).Name = "SendNo"
                    Report.Parameters.Item(i).Value = tbField.Rows(0).Item(0)
                End If
            End If

            If F Then
                Dim stemp As String = ""
                Dim GroupOrderBy As String
                ' With no usable configured order, rows are sorted by MID when factureno is
                ' selected; otherwise no ORDER BY is added at all.
                If strOrderBy = "" Then
                    If strFields.IndexOf("factureno") > -1 Then
                        strOrderBy = "ORDER BY MID"
                    End If
                Else
                    strOrderBy = strOrderBy.Trim()
                    ' The terms are rebuilt with hname first, then dname, then the remaining terms
                    ' in their original order. For example, "factureno desc,hname" becomes
                    ' "hname,factureno desc,mid".
                    Dim str As String() = strOrderBy.Replace("ORDER BY ", "").Split(",")
                    For i = 0 To str.Length - 1
                        str(i) = str(i).Trim()
                    Next
                    Dim ifact As Integer = 0
                    Dim iSend As Integer = 0
                    Dim iorder As Integer
                    If Array.IndexOf(str, "hname") > -1 Then
                        stemp = "hname"
                    End If
                    If Array.IndexOf(str, "dname") > -1 Then
                        If stemp.Trim() <> "" Then
                            stemp = stemp + ",dname"
                        Else
                            stemp = "dname"
                        End If
                    End If
                    For i = 0 To str.Length - 1
                        If str(i).Trim() <> "hname" And str(i).Trim() <> "dname" Then
                            If stemp.Trim() <> "" Then
                                stemp = stemp + "," + str(i)
                            Else
                                stemp = str(i)
                            End If
                        End If
                    Next
                    ' mid becomes a tiebreak after factureno, keeping "desc" if present, or goes
                    ' at the end when factureno is only selected. The "mid" test is a substring
                    ' test on the whole clause, so any term containing "mid" suppresses this.
                    If strOrderBy.IndexOf("mid") < 0 Then
                        If stemp.IndexOf("factureno desc") > -1 Then
                            stemp = stemp.Replace("factureno desc", "factureno desc,mid")
                        Else
                            If stemp.IndexOf("factureno") > -1 Then
                                stemp = stemp.Replace("factureno", "factureno,mid")
                            Else
                                If strFields.IndexOf("factureno") > -1 Then
                                    stemp = stemp + ",mid"
                                End If
                            End If
                        End If
                    End If
                    strOrderBy = " ORDER BY " + stemp
                End If
                Report.DetailGrid.Recordset.QuerySQL = strSql + "  " + strOrderBy
            Else
                Report.DetailGrid.Recordset.QuerySQL = strSql
            End If
            Report.DetailGrid.ColumnTitle.Height = ColumnHeight
            Report.DetailGrid.ColumnContent.Height = RowHeight
            ' Rows keep exactly RowHeight instead of growing with their content.
            Report.DetailGrid.ColumnContent.AdjustRowHeight = False
            Dim dColWidth As Double
            Dim iRatio As Integer = 10  ' charwidth -> einches    '为了把英寸变的整数行数变小,这里多放大了
            Dim strKs() As String = {"A", "B", "C", "D"}
            For Each clinfo As ColumnInfo In ColumnLst
                ' The stored width is scaled by iRatio before the pixel conversion. For example, a
                ' width of 8 is passed to PixelsToUnit as 80.
                dColWidth = Report.PixelsToUnit(clinfo.m_Width * iRatio)
                ' A to D are hidden by zero width. Their values are shown only through the field
                ' boxes placed in the TPosition cell.
                If Array.IndexOf(strKs, clinfo.m_FieldName) >= 0 Then dColWidth = 0
                ' Each entry adds a grid column and a recordset field under the same name. These
                ' names must match the column aliases the query returns.
                Report.DetailGrid.AddColumn(clinfo.m_FieldName, clinfo.m_TitleText, clinfo.m_FieldName, dColWidth)
                Report.DetailGrid.Recordset.AddField(clinfo.m_FieldName, clinfo.m_FieldType)
                Dim fld As grproLib.IGRField = Report.FieldByName(clinfo.m_FieldName)
                Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.TextAlign = GRTextAlign.grtaMiddleCenter
                Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.ShrinkFontToFit = True
                Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.WordWrap = True

                Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Font.Name = clinfo.m_FieldFont
                Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Font.Point = clinfo.m_FieldPiont
                Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Font.Bold = clinfo.m_Fieldbold
                ' The three digits m_IsTime, m_IsSP and m_IsDetail pick the date format. The first
                ' digit picks the span: 0 is four-digit year, 1 two-digit year, 2 no year, 3 year
                ' and month only. The second picks slashes (0) or the Chinese unit suffixes (1).
                ' The third adds HH:mm:ss, which the 3xx formats ignore. For example, "101" gives
                ' yy/MM/dd HH:mm:ss. Combinations not listed leave the format unset.
                If clinfo.m_IsTime > -1 And clinfo.m_FieldType = GRFieldType.grftDateTime Then
                    Dim str As String = clinfo.m_IsTime & clinfo.m_IsSP & clinfo.m_IsDetail
                    Select Case str
                        Case "000"
                            fld.Format = "yyyy/MM/dd"
                        Case "001"
                            fld.Format = "yyyy/MM/dd HH:mm:ss"
                        Case "010"
                            fld.Format = "yyyy年MM月dd日"
                        Case "011"
                            fld.Format = "yyyy年MM月dd日 HH:mm:ss"
                        Case "100"
                            fld.Format = "yy/MM/dd"
                        Case "101"
                            fld.Format = "yy/MM/dd HH:mm:ss"
                        Case "110"
                            fld.Format = "yy年MM月dd日"
                        Case "111"
                            fld.Format = "yy年MM月dd日 HH:mm:ss"
                        Case "200"
                            fld.Format = "MM/dd"
                        Case "201"
                            fld.Format = "MM/dd HH:mm:ss"
                        Case "210"
                            fld.Format = "MM月dd日"
                        Case "211"
                            fld.Format = "MM月dd日 HH:mm:ss"
                        Case "300"
                            fld.Format = "yyyy/MM"
                        Case "301"
                            fld.Format = "yyyy/MM"
                        Case "310"
                            fld.Format = "yyyy年MM月"
                        Case "311"
                            fld.Format = "yyyy年MM月"
                    End Select
                Else
                    ' Float columns other than counts get a money format. Under IsFree it is a
                    ' sectioned format with up to two decimals; otherwise it is fixed two
                    ' decimals, so 12.5 shows as 12.50.
                    If clinfo.m_FieldType = GRFieldType.grftFloat And clinfo.m_FieldName <> "CountNum" Then
                        If IsFree Then
                            fld.Format = "0.##;;#"
                        Else
                            fld.Format = "0.00"
                        End If
                    End If
                End If
                ' TPosition gets double its computed width and a free cell holding four field
                ' boxes bound to A to D in a two-by-two layout. A and C are on the left and B and
                ' D on the right. Each box's text is aligned toward the cell centre, and all four
                ' share one border colour.
                If clinfo.m_FieldName = "TPosition" Then
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).Width = dColWidth * 2    '设定相邻针位较宽一些
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.TextAlign = grproLib.GRTextAlign.grtaMiddleLeft  '居左
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.FreeCell = True
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Add(grproLib.GRControlType.grctFieldBox).Name = "A"
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("A").AsFieldBox.Height = 0.4
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("A").AsFieldBox.Width = 1.4
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("A").AsFieldBox.Top = 0.03
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("A").AsFieldBox.Left = 0.1
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("A").AsFieldBox.DataField = "A"
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("A").AsFieldBox.BorderStyles = 4
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("A").AsFieldBox.BorderStyles = 8
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("A").AsFieldBox.TextAlign = grproLib.GRTextAlign.grtaBottomRight
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("A").AsFieldBox.BorderColor = &HFF3366

                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Add(grproLib.GRControlType.grctFieldBox).Name = "B"
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("B").AsFieldBox.Height = 0.4
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("B").AsFieldBox.Width = 2.2
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("B").AsFieldBox.Top = 0
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("B").AsFieldBox.Left = 1.49
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("B").AsFieldBox.DataField = "B"
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("B").AsFieldBox.TextAlign = grproLib.GRTextAlign.grtaBottomLeft
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("B").AsFieldBox.BorderStyles = 8
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("B").AsFieldBox.BorderStyles = 1
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("B").AsFieldBox.BorderColor = &HFF3366

                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Add(grproLib.GRControlType.grctFieldBox).Name = "C"
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("C").AsFieldBox.Height = 0.4
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("C").AsFieldBox.Width = 1.4
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("C").AsFieldBox.Top = 0.42
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("C").AsFieldBox.Left = 0.1
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("C").AsFieldBox.DataField = "C"
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("C").AsFieldBox.TextAlign = grproLib.GRTextAlign.grtaTopRight
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("C").AsFieldBox.BorderStyles = 4
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("C").AsFieldBox.BorderColor = &HFF3366

                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Add(grproLib.GRControlType.grctFieldBox).Name = "D"
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("D").AsFieldBox.Height = 0.4
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("D").AsFieldBox.Width = 2.2
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("D").AsFieldBox.Top = 0.4
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("D").AsFieldBox.Left = 1.51
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("D").AsFieldBox.DataField = "D"
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("D").AsFieldBox.TextAlign = grproLib.GRTextAlign.grtaTopLeft
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("D").AsFieldBox.BorderStyles = 2
                    Report.DetailGrid.Columns.Item(clinfo.m_FieldName).ContentCell.Controls.Item("D").AsFieldBox.BorderColor = &HFF3366
                End If

                fld.Clear()
            Next
            '定制列名称
            strSql = "select  isnull(columFont,'宋体') columFont,isnull(columSize,5) columSize, isnull(columBold,0) columBold   from printTable where   panelID =" & PanelID & " order by ColNum "
            ' Title styles are read from printTable in the same ColNum order as the first query.
            ' Row i of tbField is applied to row i of tb, so both must describe the same column.
            ' Null fonts, sizes and bold values take the defaults shown.
            tbField = DataS(strSql)
            If tbField.Rows.Count > 0 Then
                For i = 0 To tb.Rows.Count - 1
                    If tbField.Rows(i).Item("columFont") <> "" Then
                        ' The title's column name is resolved exactly as in the first loop:
                        ' SumMoney or SumRMoney, CountNum, RSub, or the raw field name.
                        If tb.Rows(i).Item("fieldState") = 1 Or tb.Rows(i).Item("fieldState") = 2 Then    '需要表格行为汇总行需要改变的相关的处理
                            If tb.Rows(i).Item("fieldState") = 1 Then         '金额汇总
                                If tb.Rows(i).Item(1).ToString.ToLower = "price" Then
                                    strFieldState = "SumMoney"
                                Else
                                    strFieldState = "SumRMoney"
                                End If
                                Report.ColumnByName(strFieldState).TitleCell.Font.Name = tbField.Rows(i).Item("columFont")
                                Report.ColumnByName(strFieldState).TitleCell.Font.Point = tbField.Rows(i).Item("columSize")
                            Else                                                          '个数汇总
                                Report.ColumnByName("CountNum").TitleCell.Font.Name = tbField.Rows(i).Item("columFont")
                                Report.ColumnByName("CountNum").TitleCell.Font.Point = tbField.Rows(i).Item("columSize")
                                strFieldState = "CountNum"
                            End If
                        Else
                            If tb.Rows(i).Item(1).ToString.ToLower = "rprice" And tb.Rows(i).Item(8).ToString.ToLower = "mechanic" Then
                                strFieldState = "RSub"
                            Else
                                strFieldState = tb.Rows(i).Item(1).ToString
                            End If
                            Report.ColumnByName(strFieldState).TitleCell.Font.Name = tbField.Rows(i).Item("columFont")
                            Report.ColumnByName(strFieldState).TitleCell.Font.Point = tbField.Rows(i).Item("columSize")
                        End If
                    End If
                    ' Bold, centring and word wrap are applied to the column named by
                    ' strFieldState, even when this row's font step above was skipped.
                    If tbField.Rows(i).Item("columBold") = 1 Then
                        Report.ColumnByName(strFieldState).TitleCell.Font.Bold = True
                    End If
                    Report.ColumnByName(strFieldState).TitleCell.TextAlign = GRTextAlign.grtaMiddleCenter
                    Report.ColumnByName(strFieldState).TitleCell.WordWrap = True
                Next
                Report.DetailGrid.ColumnTitle.RepeatStyle = 2
            End If
            ' Without a grouping kind, the grid is finished here and no group header or footer is
            ' built.
            If GroupKindStr = "" Then
                Exit Sub
            End If
            Report.DetailGrid.ColumnTitle.RepeatStyle = grproLib.GRRepeatStyle.grtsRepeatAllPages
            ' A single group is added. The first match wins in this order: DName (grouping by
            ' HName then DName), HName, SendMan, Area. The checks are case-sensitive substring
            ' tests on GroupKindStr.
            Report.DetailGrid.Groups.Add()
            Dim gr As grproLib.IGRGroup = Report.DetailGrid.Groups.Item(1)
            If GroupKindStr.IndexOf("DName") >= 0 Then
                gr.ByFields = "HName;DName"
            ElseIf GroupKindStr.IndexOf("HName") >= 0 Then
                gr.ByFields = "HName"
            ElseIf GroupKindStr.IndexOf("SendMan") >= 0 Then
                gr.ByFields = "SendMan"
            ElseIf GroupKindStr.IndexOf("Area") >= 0 Then
                gr.ByFields = "Area"
            End If
            ' The group header is filled by SetReportTitle and the footer by GetTableTail for this
            ' panel.
            SetReportTitle(gr.Header, 0)

            GetTableTail(PanelID, 1, gr.Footer)
        Catch ex As Exception
            ' Any failure in the steps above is shown to the user and logged under the form and
            ' method names. The report keeps whatever was built before the error.
            MsgBox(ex.Message)
            WriteErrLogFile("frmReport", "GetTableContent", ex.Message)
        End Try
    End Sub

#End Region

End Class
