Imports System.Data.SqlClient
Imports Model

''' <summary>
''' Data access for the workload reports. Each public method opens its own SqlConnection from
''' dbConn, builds one SQL string, reads the result and closes the connection in Finally. Errors are
''' shown in a message box instead of being thrown, so callers get an empty or partial list, a zero
''' count, or -1 from the save method. Select-list arguments are comma-separated column names ending
''' in a trailing comma, because they are spliced directly in front of further columns.
''' </summary>
Public Class WorkLoadDB

    ''' <summary>
    ''' Connection string for SqlClient, built from the shared strConStr by deleting the OLE DB
    ''' provider fragment, because SqlConnection does not accept a Provider keyword. String.Replace
    ''' is exact and case-sensitive, so only that exact spelling is removed.
    ''' </summary>
    Dim dbConn As String = strConStr.Replace("Provider=sqloledb;", "")
    
    ''' <summary>
    ''' These are column names of the derived table w and of the result sets. They are matched
    ''' against the split select-list tokens and also used as keys when reading the SqlDataReader,
    ''' so each must equal the token text and the column alias produced by the SQL.
    ''' </summary>
    Public Const SQL_VARIABLE_EMPLOYEE_NAME As String = "ename"
    Public Const SQL_VARIABLE_DEPARTMENT_NAME As String = "dept"
    Public Const SQL_VARIABLE_PRODUCT_NAME As String = "toothkind"
    Public Const SQL_VARIABLE_PROCEDURE_NAME As String = "eprocedure"
    Public Const SQL_VARIABLE_ORDER_NO As String = "factureno"
    Public Const SQL_VARIABLE_ORDER_HName As String = "hname"
    Public Const SQL_VARIABLE_ORDER_PName As String = "pname"
    Public Const SQL_VARIABLE_ORDER_BoxNo As String = "boxno"
    Public Const SQL_VARIABLE_ORDER_ACCEPTDATE As String = "acceptdate"
    Public Const SQL_VARIABLE_ORDER_FINISHDATE As String = "finishdate"
    Public Const SQL_VARIABLE_ORDER_DELIVERDATE As String = "deliverdate"
    Public Const SQL_VARIABLE_ORDER_CUSTOMER_NO As String = "customnum"

    Private sqlCountBridge As String = ""

    ''' <summary>
    ''' Returns one WorkLoadDetail per group of the columns named in selectVariable, with tcount and
    ''' cep summed over the derived table w. selectCondition is appended after WHERE 1 = 1 and
    ''' applies to w, so it must start with AND and use w's column names. bridgeProcedure and
    ''' lostProcedure are spliced into IN lists, so each must already be a comma-separated list of
    ''' SQL literals. values is passed with the finished SQL to ParamCommand.
    ''' </summary>
    Public Function getWorkLoadList(ByVal selectVariable As String, ByVal selectCondition As String, _
                                    ByVal isStatBridge As Boolean, ByVal bridgeProcedure As String, _
                                    ByVal isStatByLost As Boolean, ByVal lostProcedure As String, ByVal ParamArray values() As Object) As ArrayList

        Dim sqlCommand As SqlCommand
        Dim conn As New SqlConnection()
        Dim workLoadDetail As WorkLoadDetail
        Dim workloadList As New ArrayList

        Try

            ' The wait cursor is set back to the default only after every row has been read.
            Cursor.Current = Cursors.WaitCursor

            ' check by employee or department
            Dim selectSQLVariable As String
            Dim selectSQLVariableArray As String()
            ' Spaces are removed before splitting so that tokens compare equal to the constants.
            ' Example: "ename, dept," becomes "ename,dept," and splits into {"ename", "dept", ""}.
            ' The final empty token comes from the trailing comma and matches no constant.
            selectSQLVariable = Replace(selectVariable, " ", "")
            selectSQLVariableArray = selectSQLVariable.Split(New Char() {","c})

            Dim i As Integer = 0
            Dim groupbyVariable As String = ""
            ' Chooses the ORDER BY column. If ename is present it always wins, whatever its
            ' position: finding ename exits the loop, while finding dept only records it and keeps
            ' scanning. If neither token is present, groupbyVariable stays empty.
            For i = 0 To selectSQLVariableArray.Length - 1
                If selectSQLVariableArray(i) = SQL_VARIABLE_DEPARTMENT_NAME Then
                    groupbyVariable = SQL_VARIABLE_DEPARTMENT_NAME
                End If

                If selectSQLVariableArray(i) = SQL_VARIABLE_EMPLOYEE_NAME Then
                    groupbyVariable = SQL_VARIABLE_EMPLOYEE_NAME
                    Exit For
                End If
            Next

            conn = New SqlConnection(dbConn)
            conn.Open()

            Dim strSQL As String
            ' @bridgeProductName holds the fixed product name that the bridge branch selects as
            ' toothkind. Declaring it once lets that UNION branch refer to it as a variable.
            strSQL = "DECLARE @bridgeProductName VARCHAR(200) "
            strSQL &= "SET @bridgeProductName = '连接' "
            ' The outer query aggregates w. Example: a w row with MDDTeethCount 3, pcount 2 and
            ' epcount 1.5 adds 3 × 2 = 6 to tcount and 1.5 × 3 × 2 = 9 to cep.
            strSQL &= "SELECT " & selectVariable & " ISNULL(SUM(MDDTeethCount * pcount), 0) AS tcount, ISNULL(SUM(epcount * MDDTeethCount * pcount), 0) AS cep "
            strSQL &= "FROM ("
            ' Base branch, one row per mddetail record. It joins to the record's tooth group (tmp)
            ' through mdid, to the order (mechanic e) through the group's mid, and to the order's
            ' earliest booking time. MDDTeethCount sums dd.TeethCount. inputdateNEW uses the
            ' booking time and falls back to the order's inputdate.
            strSQL &= "SELECT dd.id, dd.mid, dd.ename, dd.dept, dd.pcount, ISNULL(dd.eprocedure, '') AS eprocedure, dd.epcount, dd.dotime, "
            strSQL &= "ISNULL(tmp.toothkind, '') AS toothkind, tmp.toothcount, ISNULL(sum(dd.TeethCount),0) as MDDTeethCount, "
            strSQL &= "e.factureno, e.ispersonal, e.finished, e.trystate, e.iscancel, e.needsend, e.acceptdate, "
            strSQL &= "e.deliverdate, e.finishdate, e.countdate, e.sendtime, e.redokind, ISNULL(b.worktime, e.inputdate) AS inputdateNEW "
            strSQL &= "FROM mddetail dd "
            strSQL &= "LEFT JOIN ("
            ' tmp collapses mdetail to one row per (mid, toothkind). Its id is the smallest detail
            ' id in the group and toothcount is the number of detail rows. An mddetail row
            ' therefore joins only when its mdid points at that smallest id.
            strSQL &= "SELECT MIN(id) AS id, mid, COUNT(id) AS toothcount, toothkind "
            strSQL &= "FROM mdetail "

            strSQL &= "GROUP BY mid, toothkind "
            strSQL &= ") tmp ON dd.mdid = tmp.id "
            strSQL &= "LEFT JOIN mechanic e ON tmp.mid = e.id "
            ' Takes the earliest worktime per factureno, so each order matches at most one b row
            ' and the base rows are not multiplied.
            strSQL &= "LEFT JOIN (SELECT factureno, MIN(worktime) AS worktime "
            strSQL &= "FROM bookinginlog GROUP BY factureno) b ON b.factureno = e.factureno "


            ' When lost teeth are counted separately, mddetail rows for the lost procedures are
            ' left out here, and the lost branch below supplies rows for those procedures with its
            ' own tooth counts. Under SQL's NOT IN rules, rows whose eprocedure is NULL are
            ' excluded as well.
            If isStatByLost Then
                strSQL &= "WHERE dd.eprocedure NOT IN (" & lostProcedure & ") "
            End If
            ' Grouping by every selected non-aggregate column, including dd.id, is what allows
            ' SUM(dd.TeethCount) to appear beside the per-row columns.
            strSQL &= "GROUP BY dd.id, dd.mid, dd.ename, dd.dept, dd.pcount, dd.eprocedure, dd.epcount, dd.dotime, "
            strSQL &= "tmp.toothkind, tmp.toothcount, "
            strSQL &= "e.factureno, e.ispersonal, e.finished, e.trystate, e.iscancel, e.needsend, e.acceptdate, "
            strSQL &= "e.deliverdate, e.finishdate, e.countdate, e.sendtime, e.redokind,  e.inputdate, b.worktime  "

            ' Bridge branch. bridgecount sums num - 1 over an order's bridgeandlost rows with kind
            ' 0, so a bridge with num 4 adds 3. The count is credited to each ename/dept that
            ' performed one of bridgeProcedure on a tooth group of the order, at their latest
            ' dotime. pcount is 1 and epcount is 0, so these rows add to tcount but contribute 0
            ' to cep. UNION rather than UNION ALL keeps identical bridge rows only once.
            If isStatBridge Then
                strSQL &= "UNION "
                strSQL &= "(SELECT 0, bridge.mid, ISNULL(dd.ename, '') AS ename, ISNULL(dd.dept, '') AS dept, "
                strSQL &= "1 AS pcount, '' AS eprocedure, 0 AS epcount, dd.dotime, "
                strSQL &= "@bridgeProductName AS toothkind, bridge.bridgecount AS toothcount, bridge.bridgecount AS MDDTeethCount, "
                strSQL &= "e.factureno, e.ispersonal, e.finished, e.trystate, e.iscancel, e.needsend, e.acceptdate, "
                strSQL &= "e.deliverdate, e.finishdate, e.countdate, e.sendtime, e.redokind, ISNULL(b.worktime, e.inputdate) AS inputdateNEW "
                strSQL &= "FROM"
                strSQL &= "(SELECT bl.mid, SUM(bl.num - 1) AS bridgecount, kind "
                strSQL &= "FROM bridgeandlost bl "
                strSQL &= "WHERE(bl.kind = 0) "
                strSQL &= "GROUP BY bl.mid, bl.kind) bridge "
                strSQL &= "LEFT JOIN mechanic e ON bridge.mid = e.id "
                strSQL &= "LEFT JOIN (SELECT MIN(id) AS id, mid, toothkind FROM mdetail GROUP BY mid, toothkind) d ON d.mid = e.id "
                strSQL &= "LEFT JOIN (SELECT MAX(dotime) AS dotime, ename, dept, mdid FROM mddetail " & _
                          " WHERE eprocedure IN (" & bridgeProcedure & ") GROUP BY ename, dept, mdid) dd ON dd.mdid = d.id "
                strSQL &= "LEFT JOIN (SELECT factureno, MIN(worktime) AS worktime "
                strSQL &= "FROM bookinginlog GROUP BY factureno) b ON b.factureno = e.factureno "
                ' dd comes from a LEFT JOIN, so ename is NULL for orders where nobody performed a
                ' bridge procedure. This test drops those orders from the bridge totals.
                strSQL &= "WHERE ename IS NOT NULL)"

            End If

            ' Lost branch. For each order and toothkind that has any bridgeandlost row, it counts
            ' the mdetail positions that are not the start of a kind 1 row for the same product.
            ' That count becomes MDDTeethCount for the group's mddetail rows of a lost procedure.
            ' Example: positions 11, 12 and 13 with a kind 1 row starting at 12 give toothcount 2.
            If isStatByLost Then
                strSQL &= "UNION "
                strSQL &= "(SELECT 0, d.mid, dd.ename, dd.dept, dd.pcount, dd.eprocedure, dd.epcount, dd.dotime,"

                strSQL &= "ISNULL(toothkind, '') AS toothkind, d.toothcount AS toothcount, d.toothcount AS MDDTeethCount, "
                strSQL &= "e.factureno, e.ispersonal, e.finished, e.trystate, e.iscancel, e.needsend, e.acceptdate, "
                strSQL &= "e.deliverdate, e.finishdate, e.countdate, e.sendtime, e.redokind, ISNULL(b.worktime, e.inputdate) AS inputdateNEW "
                ' The comma-joined sources are linked only in the final WHERE, so they act as
                ' inner joins. An order with no bookinginlog entry yields no lost rows. The
                ' eprocedure test likewise keeps only groups that have a matching mddetail row.
                strSQL &= "FROM mechanic e, "
                strSQL &= "(SELECT factureno, MIN(worktime) AS worktime "
                strSQL &= "FROM bookinginlog GROUP BY factureno) b, ("

                ' Here the group id is the smallest id among the remaining positions. It can
                ' differ from tmp's id when the group's smallest position was excluded, and
                ' dd.mdid must match this id for the join.
                strSQL &= "    SELECT MIN(id) AS id, mid, toothkind, COUNT(tposition) AS toothcount "
                strSQL &= "    FROM ("
                strSQL &= "        SELECT DISTINCT d.* "
                strSQL &= "        FROM bridgeandlost bl,("
                strSQL &= "            SELECT d.id, d.mid, d.toothkind, d.tposition "
                strSQL &= "            FROM mdetail d "
                strSQL &= "            WHERE NOT EXISTS (SELECT * "
                strSQL &= "                FROM bridgeandlost bl "
                strSQL &= "                WHERE bl.mid = d.mid AND bl.proname = d.toothkind AND bl.start = d.tposition AND bl.kind = 1)) d "
                strSQL &= "        WHERE bl.mid = d.mid AND bl.proname = d.toothkind "
                strSQL &= "        ) d "
                strSQL &= "    GROUP BY mid, toothkind "
                strSQL &= ") AS d "
                strSQL &= "LEFT JOIN mddetail dd ON dd.mdid = d.id "

                strSQL &= "WHERE e.id = d.mid AND b.factureno = e.factureno AND dd.eprocedure IN (" & lostProcedure & "))"
            End If

            ' Closes the derived table w. Every branch must produce the same column count in the
            ' same order for the UNIONs to be accepted.
            strSQL &= ") w "
            strSQL &= "WHERE 1 = 1 " & selectCondition
            ' Left(..., Len - 1) drops the last character of the trimmed select list, which is
            ' expected to be the trailing comma. Example: "ename, dept," gives GROUP BY ename,
            ' dept.
            strSQL &= "GROUP BY " & Left(Trim(selectVariable), Len(Trim(selectVariable)) - 1) & " "
            strSQL &= "ORDER BY " & groupbyVariable

            ' The SQL and values go to ParamCommand together. Any named parameters used in
            ' selectCondition therefore have to be supplied through values.
            sqlCommand = ParamCommand(conn, strSQL, values)
            Dim reader As SqlDataReader
            reader = sqlCommand.ExecuteReader()
            Dim j As Integer

            ' Each result row becomes a new WorkLoadDetail. Only the setters for tokens present in
            ' the select list are called; the other fields keep whatever WorkLoadDetail's
            ' constructor gave them.
            Do While reader.Read()

                workLoadDetail = New WorkLoadDetail()

                ' Columns are read by name, so every recognised token in the select list must also
                ' be a column of the outer SELECT, which holds because the same string built that
                ' SELECT.
                For j = 0 To selectSQLVariableArray.Length - 1

                    If selectSQLVariableArray(j) = SQL_VARIABLE_EMPLOYEE_NAME Then
                        If Not IsDBNull(reader(SQL_VARIABLE_EMPLOYEE_NAME)) Then
                            workLoadDetail.setEmployeeName(CStr(reader(SQL_VARIABLE_EMPLOYEE_NAME)))
                        Else
                            workLoadDetail.setEmployeeName("")
                        End If

                    End If

                    If selectSQLVariableArray(j) = SQL_VARIABLE_DEPARTMENT_NAME Then
                        If Not IsDBNull(reader(SQL_VARIABLE_DEPARTMENT_NAME)) Then
                            workLoadDetail.setDepartmentName(CStr(reader(SQL_VARIABLE_DEPARTMENT_NAME)))
                        Else
                            workLoadDetail.setDepartmentName("")
                        End If
                    End If

                    If selectSQLVariableArray(j) = SQL_VARIABLE_PRODUCT_NAME Then
                        If Not IsDBNull(reader(SQL_VARIABLE_PRODUCT_NAME)) Then
                            workLoadDetail.setToothName(CStr(reader(SQL_VARIABLE_PRODUCT_NAME)))
                        Else
                            workLoadDetail.setToothName("")
                        End If
                    End If

                    If selectSQLVariableArray(j) = SQL_VARIABLE_PROCEDURE_NAME Then
                        If Not IsDBNull(reader(SQL_VARIABLE_PROCEDURE_NAME)) Then
                            workLoadDetail.setProcedureName(CStr(reader(SQL_VARIABLE_PROCEDURE_NAME)))
                        Else
                            workLoadDetail.setProcedureName("")
                        End If
                    End If

                Next

                ' ISNULL in the SQL already turns empty sums into 0. These DBNull checks only
                ' guard the reads.
                If Not IsDBNull(reader("tcount")) Then
                    workLoadDetail.setToothCount(reader("tcount"))
                Else
                    workLoadDetail.setToothCount(0)
                End If

                If Not IsDBNull(reader("cep")) Then
                    workLoadDetail.setProcedureCount(CDbl(reader("cep")))
                Else
                    workLoadDetail.setProcedureCount(0.0)
                End If

                workloadList.Add(workLoadDetail)

            Loop

            Cursor.Current = Cursors.Default

        Catch ex As Exception

            ' Any failure, from opening the connection to reading rows, is shown to the user. The
            ' method then returns the rows added before the failure, possibly none.
            MessageBox.Show(ex.ToString())

        Finally


            ' The connection is closed only if Open succeeded. The list is returned in every case.
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If

        End Try

        Return workloadList

    End Function

    ''' <summary>
    ''' Stores one day's workload in employwork. For the calendar day of DateTime, it inserts one
    ''' row per (dept, ename, toothkind, eid, pid, Price) group, holding the sum of toothcount ×
    ''' pcount. Groups whose dept, employee and product already have an employwork row for that day
    ''' are skipped, so a repeated call adds nothing for them. Unlike getWorkLoadList, the count
    ''' uses tmp.toothcount, the number of detail rows in the tooth group. Returns the rows
    ''' inserted, or -1.
    ''' </summary>
    Public Function saveWorkLoadToDB(ByVal DateTime As Date) As Integer

        Dim sqlCommand As SqlCommand
        Dim conn As New SqlConnection()

        Try

            conn = New SqlConnection(dbConn)
            conn.Open()

            Dim sSQL As String
            sSQL = ""
            ' DATEDIFF(DAY, 0, @inputDate) counts whole days since the SQL Server base date.
            ' Assigning that integer to a datetime turns it back into midnight of the same day, so
            ' any time of day in the argument is dropped.
            sSQL &= "DECLARE @byDATE datetime "
            sSQL &= "SET @byDate = DATEDIFF(DAY, 0, @inputDate); "

            sSQL &= "INSERT INTO employwork (Dept, Employ, Product, EID, PID, ToothCount, EWDate) "
            ' EWDate receives the truncated day. The NOT EXISTS test compares it by year, month
            ' and day.
            sSQL &= "SELECT dept, ename, toothkind, eid, pid, ISNULL(SUM(toothcount * pcount), 0) AS tcount, @byDate "

            sSQL &= "FROM ("
            sSQL &= "SELECT dd.id, dd.mid, dd.ename, dd.dept, dd.eid, dd.pid, dd.pcount, ISNULL(dd.eprocedure, '') AS eprocedure, dd.epcount, dd.dotime, "
            sSQL &= "ISNULL(tmp.toothkind, '') AS toothkind, tmp.toothcount, "
            sSQL &= "e.factureno, e.ispersonal, e.finished, e.trystate, e.iscancel, e.needsend, e.acceptdate, "
            sSQL &= "e.deliverdate, e.finishdate, e.countdate, e.sendtime, e.redokind, ISNULL(b.worktime, e.inputdate) AS inputdateNEW,P.Price "
            sSQL &= "FROM mddetail dd "
            sSQL &= "LEFT JOIN ("
            sSQL &= "SELECT MIN(id) AS id, mid, COUNT(id) AS toothcount, toothkind "
            sSQL &= "FROM mdetail "
            sSQL &= "GROUP BY mid, toothkind "
            sSQL &= ") tmp ON dd.mdid = tmp.id "
            ' Price is joined by product name and used only in the GROUP BY; it is not inserted.
            ' If Product holds several rows with one name, each mddetail row repeats once per
            ' price, and the groups split by price into separate inserted rows.
            sSQL &= " left join (select Price,Name from Product) P on tmp.toothkind=P.Name "
            sSQL &= "LEFT JOIN mechanic e ON tmp.mid = e.id "
            sSQL &= "LEFT JOIN (SELECT factureno, MIN(worktime) AS worktime "
            sSQL &= "FROM bookinginlog GROUP BY factureno) b ON b.factureno = e.factureno "
            sSQL &= "GROUP BY dd.id, dd.mid, dd.ename, dd.dept, dd.eid, dd.pid, dd.pcount, dd.eprocedure, dd.epcount, dd.dotime, "
            sSQL &= "tmp.toothkind, tmp.toothcount, "
            sSQL &= "e.factureno, e.ispersonal, e.finished, e.trystate, e.iscancel, e.needsend, e.acceptdate, "
            sSQL &= "e.deliverdate, e.finishdate, e.countdate, e.sendtime, e.redokind,  e.inputdate, b.worktime,P.Price  "
            sSQL &= ") w "

            ' Keeps w rows whose dotime falls on the same calendar day as @byDate, comparing year,
            ' month and day separately so the time of day is ignored.
            sSQL &= "WHERE YEAR(dotime) = YEAR(@byDate) AND MONTH(dotime) = MONTH(@byDate) AND DAY(dotime) = DAY(@byDate) "
            ' Runs per w row. After the day filter above, dotime's day equals @byDate, so this
            ' matches existing employwork rows for the same dept, employee and product on the
            ' target day.
            sSQL &= "    AND NOT EXISTS ("
            sSQL &= "    SELECT * "
            sSQL &= "    FROM employwork ew "
            sSQL &= "    WHERE ew.dept = w.dept AND ew.employ = w.ename AND ew.product = w.toothkind "
            sSQL &= "        AND YEAR(ewdate) = YEAR(dotime) AND MONTH(ewdate) = MONTH(dotime) AND DAY(ewdate) = DAY(dotime) "
            sSQL &= ") "
            sSQL &= "GROUP BY dept, ename, toothkind, eid, pid ,Price "
            sSQL &= "ORDER BY dept, ename, toothkind"

            sqlCommand = New SqlCommand(sSQL, conn)
            ' AddWithValue infers the parameter's SQL type from the Date argument. @inputDate is
            ' the only parameter; the day is derived from it in SQL.
            sqlCommand.Parameters.AddWithValue("@inputDate", DateTime)
            ' ExecuteNonQuery returns the number of rows the INSERT wrote.
            Return sqlCommand.ExecuteNonQuery()

        Catch ex As Exception

            MessageBox.Show(ex.ToString())
            ' Returns -1 on failure. The Finally block still closes the connection before the
            ' value reaches the caller.
            Return -1
        Finally

            If (conn.State = ConnectionState.Open) Then
                conn.Close()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Counts the distinct orders (mid values) reached by the base, bridge and lost branches used
    ''' in getWorkLoadList. Here selectCondition is applied inside each branch instead of to an
    ''' outer derived table. The command runs without parameters, so the condition must carry
    ''' literal values.
    ''' </summary>
    Public Function getWorkLoadListOrdersCount(ByVal selectVariable As String, ByVal selectCondition As String, _
                                       ByVal isStatBridge As Boolean, ByVal bridgeProcedure As String, _
                                       ByVal isStatByLost As Boolean, ByVal lostProcedure As String) As Integer
        Dim sqlCommand As SqlCommand
        Dim conn As New SqlConnection()

        Dim count As Integer = 0

        ' The condition is applied before any alias for the booking date exists, so inputdatenew
        ' is rewritten to the expression it stands for. The replace is case-sensitive, so only
        ' this lowercase spelling is rewritten. Any other names must be valid against the branch
        ' tables.
        selectCondition = selectCondition.Replace("inputdatenew", "ISNULL(b.worktime, e.inputdate)")

        Try

            Cursor.Current = Cursors.WaitCursor

            ' check by employee or department
            Dim selectSQLVariable As String
            Dim selectSQLVariableArray As String()
            selectSQLVariable = Replace(selectVariable, " ", "")
            selectSQLVariableArray = selectSQLVariable.Split(New Char() {","c})

            conn = New SqlConnection(dbConn)
            conn.Open()

            Dim strSQL As String
            ' Each branch selects DISTINCT mid, and UNION removes mids repeated across branches,
            ' so COUNT(mid) counts each order once. Example: an order present in both the base and
            ' bridge branches adds 1.
            strSQL = "SELECT COUNT(mid) "
            strSQL &= "FROM ("
            strSQL &= "SELECT DISTINCT dd.mid "

            strSQL &= "FROM mddetail dd "
            strSQL &= "LEFT JOIN ("
            strSQL &= "SELECT MIN(id) AS id, mid, COUNT(id) AS toothcount, toothkind "
            strSQL &= "FROM mdetail "

            strSQL &= "GROUP BY mid, toothkind "
            strSQL &= ") tmp ON dd.mdid = tmp.id "
            strSQL &= "LEFT JOIN mechanic e ON tmp.mid = e.id "
            strSQL &= "LEFT JOIN (SELECT factureno, MIN(worktime) AS worktime "
            strSQL &= "FROM bookinginlog GROUP BY factureno) b ON b.factureno = e.factureno "

            ' The condition comes before the lost-procedure test, so it must start with AND. The
            ' same text is appended to the bridge and lost branches, so it may only use aliases
            ' present in all three: dd, e and b.
            strSQL &= "WHERE 1 = 1 " & selectCondition & " "

            ' NOT IN also drops rows whose eprocedure is NULL, matching the exclusion in
            ' getWorkLoadList.
            If isStatByLost Then
                strSQL &= "AND dd.eprocedure NOT IN (" & lostProcedure & ") "
            End If

            ' Adds the orders that have kind 0 bridgeandlost rows and at least one bridge
            ' procedure performer who satisfies the condition.
            If isStatBridge Then
                strSQL &= "UNION "
                strSQL &= "(SELECT DISTINCT bridge.mid "
                strSQL &= "FROM"
                strSQL &= "(SELECT bl.mid, SUM(bl.num - 1) AS bridgecount, kind "
                strSQL &= "FROM bridgeandlost bl "
                strSQL &= "WHERE(bl.kind = 0) "
                strSQL &= "GROUP BY bl.mid, bl.kind) bridge "
                strSQL &= "LEFT JOIN mechanic e ON bridge.mid = e.id "
                strSQL &= "LEFT JOIN (SELECT MIN(id) AS id, mid, toothkind FROM mdetail GROUP BY mid, toothkind) d ON d.mid = e.id "
                strSQL &= "LEFT JOIN (SELECT MAX(dotime) AS dotime, ename, dept, mdid FROM mddetail " & _
                          " WHERE eprocedure IN (" & bridgeProcedure & ") GROUP BY ename, dept, mdid) dd ON dd.mdid = d.id "
                strSQL &= "LEFT JOIN (SELECT factureno, MIN(worktime) AS worktime "
                strSQL &= "FROM bookinginlog GROUP BY factureno) b ON b.factureno = e.factureno "
                strSQL &= "WHERE ename IS NOT NULL "
                strSQL &= " " & selectCondition & ") "
            End If

            ' Adds the orders whose remaining lost-tooth groups have mddetail rows for a lost
            ' procedure. The comma joins require a bookinginlog entry for the order.
            If isStatByLost Then
                strSQL &= "UNION "
                strSQL &= "(SELECT DISTINCT d.mid "
                strSQL &= "FROM mechanic e, "
                strSQL &= "(SELECT factureno, MIN(worktime) AS worktime "
                strSQL &= "FROM bookinginlog GROUP BY factureno) b, ("

                strSQL &= "    SELECT MIN(id) AS id, mid, toothkind, COUNT(tposition) AS toothcount "
                strSQL &= "    FROM ("
                strSQL &= "        SELECT DISTINCT d.* "
                strSQL &= "        FROM bridgeandlost bl,("
                strSQL &= "            SELECT d.id, d.mid, d.toothkind, d.tposition "
                strSQL &= "            FROM mdetail d "
                strSQL &= "            WHERE NOT EXISTS (SELECT * "
                strSQL &= "                FROM bridgeandlost bl "
                strSQL &= "                WHERE bl.mid = d.mid AND bl.proname = d.toothkind AND bl.start = d.tposition AND bl.kind = 1)) d "
                strSQL &= "        WHERE bl.mid = d.mid AND bl.proname = d.toothkind "
                strSQL &= "        ) d "
                strSQL &= "    GROUP BY mid, toothkind "
                strSQL &= ") AS d "
                strSQL &= "LEFT JOIN mddetail dd ON dd.mdid = d.id "

                strSQL &= "WHERE e.id = d.mid AND b.factureno = e.factureno AND dd.eprocedure IN (" & lostProcedure & ")"

                strSQL &= " " & selectCondition & ")"
            End If

            ' SQL Server requires the derived table to have an alias before the outer COUNT can
            ' read from it.
            strSQL &= ") w "


            sqlCommand = New SqlCommand(strSQL, conn)
            Dim reader As SqlDataReader
            reader = sqlCommand.ExecuteReader()

            ' One row is expected. If none is read, the count stays 0; it is also 0 after an
            ' error.
            If reader.Read() Then
                count = CInt(reader(0))
            End If

            Cursor.Current = Cursors.Default

        Catch ex As Exception

            MessageBox.Show(ex.ToString())

        Finally


            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If

        End Try

        Return count
    End Function

    ''' <summary>
    ''' Uses the same union as getWorkLoadListOrdersCount but carries ename with each mid, so the
    ''' outer GROUP BY gives the number of distinct orders per employee. The result is a SortedList
    ''' keyed by the ename text, with the count stored as a string; SortedList keeps the keys in
    ''' sorted order.
    ''' </summary>
    Public Function getEmployeesOrdersCount(ByVal selectVariable As String, ByVal selectCondition As String, _
   ByVal isStatBridge As Boolean, ByVal bridgeProcedure As String, _
   ByVal isStatByLost As Boolean, ByVal lostProcedure As String) As SortedList
        Dim sqlCommand As SqlCommand
        Dim conn As New SqlConnection()

        Dim employeesCountList As New SortedList

        ' The same inputdatenew rewrite as in the order count is applied, because the condition is
        ' again used inside each branch.
        selectCondition = selectCondition.Replace("inputdatenew", "ISNULL(b.worktime, e.inputdate)")

        Try

            Cursor.Current = Cursors.WaitCursor

            ' check by employee or department
            Dim selectSQLVariable As String
            Dim selectSQLVariableArray As String()
            selectSQLVariable = Replace(selectVariable, " ", "")
            selectSQLVariableArray = selectSQLVariable.Split(New Char() {","c})

            conn = New SqlConnection(dbConn)
            conn.Open()

            Dim strSQL As String
            ' COUNT(mid) counts distinct (mid, ename) pairs for each ename. An order handled by
            ' two employees therefore counts once for each of them.
            strSQL = "SELECT ename, COUNT(mid) AS ordercount "
            strSQL &= "FROM ("
            strSQL &= "SELECT DISTINCT dd.mid, dd.ename "

            strSQL &= "FROM mddetail dd "
            strSQL &= "LEFT JOIN ("
            strSQL &= "SELECT MIN(id) AS id, mid, COUNT(id) AS toothcount, toothkind "
            strSQL &= "FROM mdetail "

            strSQL &= "GROUP BY mid, toothkind "
            strSQL &= ") tmp ON dd.mdid = tmp.id "
            strSQL &= "LEFT JOIN mechanic e ON tmp.mid = e.id "
            strSQL &= "LEFT JOIN (SELECT factureno, MIN(worktime) AS worktime "
            strSQL &= "FROM bookinginlog GROUP BY factureno) b ON b.factureno = e.factureno "

            strSQL &= "WHERE 1 = 1 " & selectCondition & " "

            If isStatByLost Then
                strSQL &= "AND dd.eprocedure NOT IN (" & lostProcedure & ") "
            End If

            If isStatBridge Then
                strSQL &= "UNION "
                ' The bridge branch pairs each bridged order with every employee found through the
                ' bridge-procedure join.
                strSQL &= "(SELECT DISTINCT bridge.mid, dd.ename "
                strSQL &= "FROM"
                strSQL &= "(SELECT bl.mid, SUM(bl.num - 1) AS bridgecount, kind "
                strSQL &= "FROM bridgeandlost bl "
                strSQL &= "WHERE(bl.kind = 0) "
                strSQL &= "GROUP BY bl.mid, bl.kind) bridge "
                strSQL &= "LEFT JOIN mechanic e ON bridge.mid = e.id "
                strSQL &= "LEFT JOIN (SELECT MIN(id) AS id, mid, toothkind FROM mdetail GROUP BY mid, toothkind) d ON d.mid = e.id "
                strSQL &= "LEFT JOIN (SELECT MAX(dotime) AS dotime, ename, dept, mdid FROM mddetail " & _
                          " WHERE eprocedure IN (" & bridgeProcedure & ") GROUP BY ename, dept, mdid) dd ON dd.mdid = d.id "
                strSQL &= "LEFT JOIN (SELECT factureno, MIN(worktime) AS worktime "
                strSQL &= "FROM bookinginlog GROUP BY factureno) b ON b.factureno = e.factureno "
                strSQL &= "WHERE ename IS NOT NULL "
                strSQL &= " " & selectCondition & ") "
            End If

            If isStatByLost Then
                strSQL &= "UNION "
                ' The lost branch pairs each order with the employees who performed a lost
                ' procedure on its remaining tooth groups.
                strSQL &= "(SELECT DISTINCT d.mid, dd.ename "
                strSQL &= "FROM mechanic e, "
                strSQL &= "(SELECT factureno, MIN(worktime) AS worktime "
                strSQL &= "FROM bookinginlog GROUP BY factureno) b, ("

                strSQL &= "    SELECT MIN(id) AS id, mid, toothkind, COUNT(tposition) AS toothcount "
                strSQL &= "    FROM ("
                strSQL &= "        SELECT DISTINCT d.* "
                strSQL &= "        FROM bridgeandlost bl,("
                strSQL &= "            SELECT d.id, d.mid, d.toothkind, d.tposition "
                strSQL &= "            FROM mdetail d "
                strSQL &= "            WHERE NOT EXISTS (SELECT * "
                strSQL &= "                FROM bridgeandlost bl "
                strSQL &= "                WHERE bl.mid = d.mid AND bl.proname = d.toothkind AND bl.start = d.tposition AND bl.kind = 1)) d "
                strSQL &= "        WHERE bl.mid = d.mid AND bl.proname = d.toothkind "
                strSQL &= "        ) d "
                strSQL &= "    GROUP BY mid, toothkind "
                strSQL &= ") AS d "
                strSQL &= "LEFT JOIN mddetail dd ON dd.mdid = d.id "

                strSQL &= "WHERE e.id = d.mid AND b.factureno = e.factureno AND dd.eprocedure IN (" & lostProcedure & ")"

                strSQL &= " " & selectCondition & ")"
            End If

            strSQL &= ") w "
            strSQL &= "GROUP BY ename"

            sqlCommand = New SqlCommand(strSQL, conn)
            Dim reader As SqlDataReader
            reader = sqlCommand.ExecuteReader()

            Do While reader.Read()
                ' Both values are converted with ToString, and a NULL ename becomes an empty-text
                ' key. SortedList.Add rejects duplicate keys, and GROUP BY ename yields one row
                ' per distinct ename.
                employeesCountList.Add(reader(0).ToString(), reader(1).ToString())
            Loop

            Cursor.Current = Cursors.Default

        Catch ex As Exception

            MessageBox.Show(ex.ToString())

        Finally


            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If

        End Try

        Return employeesCountList
    End Function

    ''' <summary>
    ''' Breaks the workload down by toothkind and eprocedure in addition to the columns in
    ''' selectVariable. w here also exposes customnum, so order-level columns can be selected.
    ''' Employee name, product and procedure are read on every row; reading ename requires
    ''' selectVariable to include ename. The command runs without parameters, so selectCondition
    ''' must carry literal values.
    ''' </summary>
    Public Function getWorkLoadListByEmployee(ByVal selectVariable As String, ByVal selectCondition As String, _
                                              ByVal isStatBridge As Boolean, ByVal bridgeProcedure As String, _
                                              ByVal isStatByLost As Boolean, ByVal lostProcedure As String) As ArrayList
        Dim sqlCommand As SqlCommand
        Dim conn As New SqlConnection()
        Dim workLoadDetail As WorkLoadDetail
        Dim workloadList As New ArrayList

        Try

            Cursor.Current = Cursors.WaitCursor

            ' check by employee or department
            Dim selectSQLVariable As String
            Dim selectSQLVariableArray As String()
            selectSQLVariable = Replace(selectVariable, " ", "")
            selectSQLVariableArray = selectSQLVariable.Split(New Char() {","c})

            Dim i As Integer = 0

            conn = New SqlConnection(dbConn)
            conn.Open()

            Dim strSQL As String
            strSQL = "DECLARE @bridgeProductName VARCHAR(200) "
            strSQL &= "SET @bridgeProductName = '连接' "
            ' selectVariable is spliced twice: after toothkind and eprocedure here, and between
            ' toothkind and eprocedure in the GROUP BY. Its trailing comma is the separator both
            ' times. Example: "ename, factureno," gives GROUP BY toothkind, ename, factureno,
            ' eprocedure.
            strSQL &= "SELECT toothkind, eprocedure, " & selectVariable & " "
            strSQL &= "ISNULL(SUM(MDDTeethCount * pcount), 0) AS tcount, ISNULL(SUM(epcount * MDDTeethCount * pcount), 0) AS cep "
            strSQL &= "FROM ("
            strSQL &= "SELECT dd.id, dd.mid, dd.ename, dd.dept, dd.pcount, ISNULL(dd.eprocedure, '') AS eprocedure, dd.epcount, dd.dotime, "
            ' toothkind is not wrapped in ISNULL here. The WHERE below removes base rows that have
            ' no tooth group instead.
            strSQL &= "tmp.toothkind, tmp.toothcount,  ISNULL(sum(dd.TeethCount),0) as MDDTeethCount, "
            strSQL &= "e.factureno, e.ispersonal, e.finished, e.trystate, e.iscancel, e.needsend, e.acceptdate, "
            ' customnum is wrapped in ISNULL so the order-customer token reads an empty value
            ' rather than NULL for orders without one.
            strSQL &= "e.deliverdate, e.finishdate, e.countdate, e.sendtime, e.redokind, ISNULL(e.customnum, '') AS customnum, ISNULL(b.worktime, e.inputdate) AS inputdateNEW "
            strSQL &= "FROM mddetail dd "
            strSQL &= "LEFT JOIN ("
            strSQL &= "SELECT MIN(id) AS id, mid, COUNT(id) AS toothcount, toothkind "
            strSQL &= "FROM mdetail "
            strSQL &= "GROUP BY mid, toothkind "
            strSQL &= ") tmp ON dd.mdid = tmp.id "
            strSQL &= "LEFT JOIN mechanic e ON tmp.mid = e.id "
            strSQL &= "LEFT JOIN (SELECT factureno, MIN(worktime) AS worktime "
            strSQL &= "FROM bookinginlog GROUP BY factureno) b ON b.factureno = e.factureno "

            ' Keeps only mddetail rows whose mdid matched a tooth group's smallest id. The
            ' lost-procedure exclusion is appended after it with AND.
            strSQL &= "WHERE tmp.toothkind IS NOT NULL "

            If isStatByLost Then
                strSQL &= "AND dd.eprocedure NOT IN (" & lostProcedure & ") "
            End If
            strSQL &= "GROUP BY dd.id, dd.mid, dd.ename, dd.dept, dd.pcount, dd.eprocedure, dd.epcount, dd.dotime, "
            strSQL &= "tmp.toothkind, tmp.toothcount, "
            strSQL &= "e.factureno, e.ispersonal, e.finished, e.trystate, e.iscancel, e.needsend, e.acceptdate, "
            strSQL &= "e.deliverdate, e.finishdate, e.countdate, e.sendtime, e.redokind, e.customnum,  e.inputdate, b.worktime "

            If isStatBridge Then
                strSQL &= "UNION "
                ' The bridge rows reuse the fixed product name as toothkind and an empty
                ' eprocedure. They group under that name and procedure, adding tooth counts but no
                ' cep.
                strSQL &= "(SELECT 0, bridge.mid, ISNULL(dd.ename, '') AS ename, ISNULL(dd.dept, '') AS dept, "
                strSQL &= "1 AS pcount, '' AS eprocedure, 0 AS epcount, dd.dotime, "
                strSQL &= "@bridgeProductName AS toothkind, bridge.bridgecount AS toothcount, bridge.bridgecount AS MDDTeethCount, "
                strSQL &= "e.factureno, e.ispersonal, e.finished, e.trystate, e.iscancel, e.needsend, e.acceptdate, "
                strSQL &= "e.deliverdate, e.finishdate, e.countdate, e.sendtime, e.redokind, ISNULL(e.customnum, '') as customnum, ISNULL(b.worktime, e.inputdate) AS inputdateNEW "
                strSQL &= "FROM"
                strSQL &= "(SELECT bl.mid, SUM(bl.num - 1) AS bridgecount, kind "
                strSQL &= "FROM bridgeandlost bl "
                strSQL &= "WHERE(bl.kind = 0) "
                strSQL &= "GROUP BY bl.mid, bl.kind) bridge "
                strSQL &= "LEFT JOIN mechanic e ON bridge.mid = e.id "
                strSQL &= "LEFT JOIN (SELECT MIN(id) AS id, mid, toothkind FROM mdetail GROUP BY mid, toothkind) d ON d.mid = e.id "
                strSQL &= "LEFT JOIN (SELECT MAX(dotime) AS dotime, ename, dept, mdid FROM mddetail " & _
                          " WHERE eprocedure IN (" & bridgeProcedure & ") GROUP BY ename, dept, mdid) dd ON dd.mdid = d.id "
                strSQL &= "LEFT JOIN (SELECT factureno, MIN(worktime) AS worktime "
                strSQL &= "FROM bookinginlog GROUP BY factureno) b ON b.factureno = e.factureno "
                strSQL &= "WHERE ename IS NOT NULL)"

            End If

            If isStatByLost Then
                strSQL &= "UNION "
                ' The lost branch has the same shape as in getWorkLoadList, plus customnum, so the
                ' UNION column lists line up.
                strSQL &= "(SELECT 0, d.mid, dd.ename, dd.dept, dd.pcount, dd.eprocedure, dd.epcount, dd.dotime,"

                strSQL &= "toothkind, d.toothcount AS toothcount, d.toothcount AS MDDTeethCount, "
                strSQL &= "e.factureno, e.ispersonal, e.finished, e.trystate, e.iscancel, e.needsend, e.acceptdate, "
                strSQL &= "e.deliverdate, e.finishdate, e.countdate, e.sendtime, e.redokind, ISNULL(e.customnum, '') as customnum, ISNULL(b.worktime, e.inputdate) AS inputdateNEW "
                strSQL &= "FROM mechanic e, "
                strSQL &= "(SELECT factureno, MIN(worktime) AS worktime "
                strSQL &= "FROM bookinginlog GROUP BY factureno) b, ("

                strSQL &= "    SELECT MIN(id) AS id, mid, toothkind, COUNT(tposition) AS toothcount "
                strSQL &= "    FROM ("
                strSQL &= "        SELECT DISTINCT d.* "
                strSQL &= "        FROM bridgeandlost bl,("
                strSQL &= "            SELECT d.id, d.mid, d.toothkind, d.tposition "
                strSQL &= "            FROM mdetail d "
                strSQL &= "            WHERE NOT EXISTS (SELECT * "
                strSQL &= "                FROM bridgeandlost bl "
                strSQL &= "                WHERE bl.mid = d.mid AND bl.proname = d.toothkind AND bl.start = d.tposition AND bl.kind = 1)) d "
                strSQL &= "        WHERE bl.mid = d.mid AND bl.proname = d.toothkind "
                strSQL &= "        ) d "
                strSQL &= "    GROUP BY mid, toothkind "
                strSQL &= ") AS d "
                strSQL &= "LEFT JOIN mddetail dd ON dd.mdid = d.id "

                strSQL &= "WHERE e.id = d.mid AND b.factureno = e.factureno AND dd.eprocedure IN (" & lostProcedure & "))"
            End If

            strSQL &= ") w "
            strSQL &= "WHERE 1 = 1 " & selectCondition
            ' The select list is placed between toothkind and eprocedure and relies on its own
            ' trailing comma.
            strSQL &= "GROUP BY toothkind, " & selectVariable & "eprocedure "
            ' Ordered by eprocedure only. Rows with the same procedure have no guaranteed order
            ' among themselves.
            strSQL &= "ORDER BY eprocedure"

            sqlCommand = New SqlCommand(strSQL, conn)
            Dim reader As SqlDataReader
            reader = sqlCommand.ExecuteReader()
            Dim j As Integer

            Do While reader.Read()

                workLoadDetail = New WorkLoadDetail()

                ' Only the order-level tokens are handled in this loop. The name, product and
                ' procedure columns are read unconditionally after it.
                For j = 0 To selectSQLVariableArray.Length - 1
                    If selectSQLVariableArray(j) = SQL_VARIABLE_ORDER_NO Then
                        If Not IsDBNull(reader(SQL_VARIABLE_ORDER_NO)) Then
                            workLoadDetail.setOrderNo(CStr(reader(SQL_VARIABLE_ORDER_NO)))
                        Else
                            workLoadDetail.setOrderNo("")
                        End If

                    End If

                    If selectSQLVariableArray(j) = SQL_VARIABLE_ORDER_ACCEPTDATE Then
                        If Not IsDBNull(reader(SQL_VARIABLE_ORDER_ACCEPTDATE)) Then
                            workLoadDetail.setOrderAcceptDate(CDate(reader(SQL_VARIABLE_ORDER_ACCEPTDATE)))
                        Else
                            ' A missing date is stored as Date.MinValue, so callers see a fixed
                            ' marker instead of a null.
                            workLoadDetail.setOrderAcceptDate(Date.MinValue)
                        End If

                    End If

                    If selectSQLVariableArray(j) = SQL_VARIABLE_ORDER_FINISHDATE Then
                        If Not IsDBNull(reader(SQL_VARIABLE_ORDER_FINISHDATE)) Then
                            workLoadDetail.setOrderFinishDate(CDate(reader(SQL_VARIABLE_ORDER_FINISHDATE)))
                        Else
                            workLoadDetail.setOrderFinishDate(Date.MinValue)
                        End If

                    End If

                    If selectSQLVariableArray(j) = SQL_VARIABLE_ORDER_DELIVERDATE Then
                        If Not IsDBNull(reader(SQL_VARIABLE_ORDER_DELIVERDATE)) Then
                            workLoadDetail.setOrderDeliverDate(CDate(reader(SQL_VARIABLE_ORDER_DELIVERDATE)))
                        Else
                            workLoadDetail.setOrderDeliverDate(Date.MinValue)
                        End If

                    End If

                    If selectSQLVariableArray(j) = SQL_VARIABLE_ORDER_CUSTOMER_NO Then
                        If Not IsDBNull(reader(SQL_VARIABLE_ORDER_CUSTOMER_NO)) Then
                            workLoadDetail.setOrderCustomerNo(CStr(reader(SQL_VARIABLE_ORDER_CUSTOMER_NO)))
                        Else
                            workLoadDetail.setOrderCustomerNo("")
                        End If

                    End If
                Next

                ' This read assumes ename is a column of the result, which holds only when
                ' selectVariable includes ename.
                If Not IsDBNull(reader(SQL_VARIABLE_EMPLOYEE_NAME)) Then
                    workLoadDetail.setEmployeeName(CStr(reader(SQL_VARIABLE_EMPLOYEE_NAME)))
                Else
                    workLoadDetail.setEmployeeName("")
                End If


                If Not IsDBNull(reader(SQL_VARIABLE_PRODUCT_NAME)) Then
                    workLoadDetail.setToothName(CStr(reader(SQL_VARIABLE_PRODUCT_NAME)))
                Else
                    workLoadDetail.setToothName("")
                End If

                If Not IsDBNull(reader(SQL_VARIABLE_PROCEDURE_NAME)) Then
                    workLoadDetail.setProcedureName(CStr(reader(SQL_VARIABLE_PROCEDURE_NAME)))
                Else
                    workLoadDetail.setProcedureName("")
                End If
                

                If Not IsDBNull(reader("tcount")) Then
                    workLoadDetail.setToothCount(reader("tcount"))
                Else
                    workLoadDetail.setToothCount(0)
                End If

                If Not IsDBNull(reader("cep")) Then
                    workLoadDetail.setProcedureCount(CDbl(reader("cep")))
                Else
                    workLoadDetail.setProcedureCount(0.0)
                End If

                workloadList.Add(workLoadDetail)


            Loop

            Cursor.Current = Cursors.Default

        Catch ex As Exception

            MessageBox.Show(ex.ToString())

        Finally

            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If

        End Try

        Return workloadList

    End Function

    ''' <summary>
    ''' For each reasonperson record, lists the order it belongs to (e1, through rdmid), that
    ''' order's oldnum, the person's ename, and the tooth groups of the order whose factureno equals
    ''' oldnum (e2). Every output column is ISNULL-wrapped so that the CStr reads below do not meet
    ''' NULL. ISNULL(d.toothcount, '') is integer-typed, with the empty text converting to 0, so
    ''' rows without a group report 0.
    ''' </summary>
    Public Function getAccountability(ByVal sqlCondition As String) As ArrayList
        Dim sqlCommand As SqlCommand
        Dim conn As New SqlConnection()
        Dim workLoadDetail As WorkLoadDetail
        Dim workloadList As New ArrayList

        Try

            Cursor.Current = Cursors.WaitCursor

            conn = New SqlConnection(dbConn)
            conn.Open()

            Dim strSQL As String
            strSQL = "SELECT ISNULL(e1.oldnum, '') AS oldnum, ISNULL(e1.factureno, '') AS factureno, /*e2.id, rdmid,*/ "
            strSQL &= "ISNULL(rp.ename, '') AS ename, ISNULL(d.toothkind, '') AS toothkind, ISNULL(d.toothcount, '') AS toothcount "
            strSQL &= "FROM reasonperson rp "
            strSQL &= "LEFT JOIN mechanic e1 ON e1.id = rp.rdmid "
            strSQL &= "LEFT JOIN mechanic e2 ON e2.factureno = e1.oldnum "
            strSQL &= "LEFT JOIN ("
            strSQL &= "SELECT MIN(id) AS id, COUNT(id) AS toothcount, toothkind, mid "
            strSQL &= "FROM mdetail GROUP BY mid, toothkind"
            strSQL &= ") d ON d.mid = e2.id "
            ' No mddetail column is selected, but the join can repeat rows. The GROUP BY folds
            ' them back to one row per order, person and tooth group.
            strSQL &= "LEFT JOIN mddetail dd ON dd.mdid = d.id AND dd.ename = rp.ename "
            strSQL &= "LEFT JOIN ("
            strSQL &= "SELECT factureno, MIN(worktime) AS worktime "
            strSQL &= "FROM bookinginlog GROUP BY factureno "
            strSQL &= ") b ON b.factureno = e1.factureno "
            ' sqlCondition must start with AND and may use any alias in this query. b is joined
            ' only so the condition can filter on booking time.
            strSQL &= "WHERE 1 = 1 " & sqlCondition & " "
            strSQL &= "GROUP BY e1.oldnum, e1.factureno, rp.ename, d.toothkind, rdmid, d.toothcount "
            ' Sorted by the order id on the reasonperson record, so rows for one order come out
            ' together.
            strSQL &= "ORDER BY rp.rdmid"

            sqlCommand = New SqlCommand(strSQL, conn)
            Dim reader As SqlDataReader
            reader = sqlCommand.ExecuteReader()

            Do While reader.Read()

                workLoadDetail = New WorkLoadDetail()

                workLoadDetail.setOrderOldNo(CStr(reader("oldnum")))
                workLoadDetail.setOrderNo(CStr(reader(SQL_VARIABLE_ORDER_NO)))
                workLoadDetail.setEmployeeName(CStr(reader(SQL_VARIABLE_EMPLOYEE_NAME)))
                workLoadDetail.setToothName(CStr(reader(SQL_VARIABLE_PRODUCT_NAME)))
                ' toothcount is passed to the setter as the raw column value without conversion.
                workLoadDetail.setToothCount(reader("toothcount"))

                workloadList.Add(workLoadDetail)

            Loop

            Cursor.Current = Cursors.Default

        Catch ex As Exception

            MessageBox.Show(ex.ToString())

        Finally

            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If

        End Try

        Return workloadList

    End Function

    ''' <summary>
    ''' Returns the othername of employees whose dept matches an existing dept name and whose worked
    ''' column equals the fixed status literal. sqlCondition follows that WHERE, so it must start
    ''' with AND. DISTINCT applies to the (ename, dept) pair, so a name listed under two depts is
    ''' added twice.
    ''' </summary>
    Public Function getEmployees(ByVal sqlCondition As String) As ArrayList
        Dim sqlCommand As SqlCommand
        Dim conn As SqlConnection = Nothing
        Dim reader As SqlDataReader = Nothing
        Dim EmployeeList As New ArrayList

        Try

            Cursor.Current = Cursors.WaitCursor

            conn = New SqlConnection(dbConn)
            conn.Open()

            Dim strSQL As String
            strSQL = "SELECT DISTINCT e.othername AS ename, d.name AS dept "
            strSQL &= "FROM employ e, dept d "
            strSQL &= "WHERE e.dept = d.name AND e.worked = '在职' "
            strSQL &= sqlCondition & " "
            strSQL &= "ORDER BY d.name"

            sqlCommand = New SqlCommand(strSQL, conn)
            reader = sqlCommand.ExecuteReader()

            Do While reader.Read()
                ' Values are added exactly as the reader returns them.
                EmployeeList.Add(reader(SQL_VARIABLE_EMPLOYEE_NAME))
            Loop

            Cursor.Current = Cursors.Default

        Catch ex As Exception

            MessageBox.Show(ex.ToString())

        Finally

            ' The reader is closed before the connection, and the connection is then disposed. All
            ' of this happens only when the connection reached the Open state.
            If conn.State = ConnectionState.Open Then
                If reader IsNot Nothing Then
                    reader.Close()
                End If
                conn.Close()
                conn.Dispose()
            End If

        End Try

        Return EmployeeList

    End Function

    ''' <summary>
    ''' Returns the distinct dept names in ascending order as the raw column values, or an empty
    ''' list after an error.
    ''' </summary>
    Public Function getDepts() As ArrayList
        Dim sqlCommand As SqlCommand
        Dim conn As SqlConnection = Nothing
        Dim reader As SqlDataReader
        Dim DeptList As New ArrayList

        Try

            Cursor.Current = Cursors.WaitCursor

            conn = New SqlConnection(dbConn)
            conn.Open()

            Dim strSQL As String
            strSQL = "SELECT DISTINCT name AS dept "
            strSQL &= "FROM dept "
            strSQL &= "ORDER BY name "

            sqlCommand = New SqlCommand(strSQL, conn)
            reader = sqlCommand.ExecuteReader()

            Do While reader.Read()
                DeptList.Add(reader(0))
            Loop

            Cursor.Current = Cursors.Default

        Catch ex As Exception

            MessageBox.Show(ex.ToString())

        Finally

            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If

        End Try
        Return DeptList

    End Function

End Class
