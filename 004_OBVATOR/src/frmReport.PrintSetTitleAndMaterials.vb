' Loads a print panel's paper and layout settings onto the shared Report object and its form
' fields, rebuilds the report header, and builds a SQL UNION fragment that adds material
' (binmaterial) rows to a report query. getTablePrintSet reads printPanel once by id; ISNULL
' defaults stand in for any null column. GetTableTitle clears the headers and leaves a single
' page-repeating header filled by SetReportTitle. BinmaterialDoc reads the shared TableNameLst,
' PublicWhere and IsFree fields, and joins tables through GetTwoTableRelation.
#Region "引用命名空间"
Imports System.Data
Imports System.Drawing.Printing
Imports System.Management
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Drawing
Imports Excel = Microsoft.Office.Interop.Excel
Imports DentalLibrary
Imports Maticsoft.Common
Imports Model
Imports BLL
Imports QueryInterface.CommonClass
Imports QueryInterface.ShowData
Imports System.IO.Path
Imports SOAFramework.Library.QueryInterface
Imports SOAFramework.Library
Imports DentalLibrary.CommonClass
Imports SOAOXPort
#End Region

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    Private Sub getTablePrintSet(ByVal PanelID As Integer)
        Dim dtB As New DataTable

        Dim strSQL As String = " SELECT  isnull(PaperSize,3) PaperSize ,isnull(PaperName,'A4') PaperName , Isnull(HorRoVer,0) HorRoVer, " & _
        "isnull(LeftMargin,1) LeftMargin,  isnull(RightMargin,1) RightMargin, isnull(TopMargin,0) TopMargin , " & _
       "isnull(BottomMargin,0) BottomMargin, Isnull(RowHeight,0.8) RowHeight,Isnull(ShowProVer,0) ShowProVer,Isnull(RowsCount,0) RowsCount, " & _
       "Isnull(startTableX,0.8) startTableX,isnull(ShowInPro,0) ShowInPro,Isnull(IsFormStyle,0) IsFormStyle,isnull(NoBinmaterial,0) NoBinmaterial  " & _
      "FROM printPanel where id = " & PanelID
        ' If no printPanel row matches, nothing below runs, so the Report and the form fields keep
        ' their earlier values.
        dtB = modDataBase.DataS(strSQL)
        If dtB.Rows.Count > 0 Then
            ' ContinuePrint is only ever switched on here, never off, so an earlier True survives
            ' a panel with ShowProVer 0.
            If dtB.Rows(0)("ShowProVer") = 1 Then

                Report.ContinuePrint = True
            End If
            ' The stored integer is cast straight to the grproLib orientation enum; the ISNULL
            ' default of 0 gives that enum's zero member.
            Report.Printer.PaperOrientation = CType(CInt(dtB.Rows(0)("HorRoVer")), grproLib.GRPaperOrientation)

            Report.Printer.LeftMargin = CDbl(dtB.Rows(0)("LeftMargin"))
            Report.Printer.RightMargin = CDbl(dtB.Rows(0)("RightMargin"))

            Report.Printer.TopMargin = CDbl(dtB.Rows(0)("TopMargin"))
            Report.Printer.BottomMargin = CDbl(dtB.Rows(0)("BottomMargin"))
            Report.Printer.PaperName = CStr(dtB.Rows(0)("PaperName"))

            RowHeight = CDec(dtB.Rows(0)("RowHeight"))
            IsShowSumPrice = CInt(dtB.Rows(0)("ShowInPro"))

            ColumnHeight = CDbl(dtB.Rows(0)("startTableX"))
            ' IsShowBordel is loaded from the RowsCount column, not from a column of its own name.
            IsShowBordel = CInt(dtB.Rows(0)("RowsCount"))
            IsFormStyle = CInt(dtB.Rows(0)("IsFormStyle"))
            NoBinmaterial = CInt(dtB.Rows(0)("NoBinmaterial"))
            ' An empty PrintName keeps whatever printer the Report already has.
            If PrintName <> "" Then
                Report.Printer.PrinterName = PrintName
            End If
        End If
    End Sub


    Private Sub GetTableTitle(ByVal PanelID As Integer)

        Dim i As Short = 0
        If Report.ReportHeaderCount > 0 Then
            ' Headers are deleted by the generated names ReportHeader1 to ReportHeaderN, where N
            ' is the count taken before the loop starts.
            For i = 0 To Report.ReportHeaderCount - 1

                Report.DeleteReportHeader("ReportHeader" & (i + 1))
            Next
        End If

        Report.InsertReportHeader()
        ' After the insert, the new header is addressed as header 1, and it repeats on every
        ' printed page.
        Report.ReportHeader(1).RepeatOnPage() = True
        SetReportTitle(Report.ReportHeader(1), 1)
    End Sub


    ''' <summary>
    ''' Returns " Union Select Distinct ... From TableName,binmaterial Where 1= 1 ..." with columns
    ''' in the order of DisplayColLst. Each entry is coded "table,column,flag". Returns Nothing when
    ''' there are no columns or when GetTwoTableRelation returns 0.
    ''' </summary>
    Private Function BinmaterialDoc(ByVal DisplayColLst As ArrayList, ByVal TableName As String) As String
        Dim strWHERE As String = ""
        Dim TableLst As ArrayList = New ArrayList()
        Dim i As Integer = 0
        Dim DisplayCol As String = ""
        Dim SumCol As String = ""
        Dim sumIF As String = " Msub "
        If TableNameLst.Count > 1 Then
            ' TableLst becomes the same ArrayList object as TableNameLst, so adding binmaterial on
            ' the next line also adds it to the shared field.
            TableLst = TableNameLst
            If TableLst.IndexOf("binmaterial") < 0 Then TableLst.Add("binmaterial")
            If GetTwoTableRelation(TableNameLst, strWHERE) = 0 Then GoTo nohandler
            ' The tooth-kind join to PValue is rewritten so that PValue matches the material name
            ' instead.
            strWHERE = " Where 1= 1" & strWHERE.Replace("PValue.PName=Mdetail.ToothKind", "PValue.PName=BInMaterial.MName ") & PublicWhere
        Else
            TableLst.Add(TableName)
            If TableLst.IndexOf("binmaterial") < 0 Then TableLst.Add("binmaterial")
            If GetTwoTableRelation(TableLst, strWHERE) = 0 Then GoTo nohandler
            strWHERE = " Where 1= 1" & strWHERE & PublicWhere
        End If

        For i = 0 To DisplayColLst.Count - 1
            If DisplayColLst(i) = "mdetail,price,0" Or DisplayColLst(i) = "mdetail,rprice,0" Then
                If DisplayCol = "" Then
                    ' Unit price is Msub divided by MCount, and a count of 0 or less counts as 1.
                    ' For example, Msub 90 with MCount 3 gives 30.00.
                    DisplayCol = " cast(Msub/(case When MCount>0 then MCount else 1 end ) as decimal(10,2)) "
                Else
                    DisplayCol = DisplayCol & " , cast(Msub/(case When MCount>0 then MCount else 1 end ) as decimal(10,2)) "
                End If
            ElseIf DisplayColLst(i) = "mdetail,price,1" Or DisplayColLst(i) = "mdetail,rprice,1" Then
                SumCol = " SumMoney "
                If DisplayColLst(i) = "mdetail,rprice,1" Then SumCol = " SumRMoney "
                ' Free rows add 0 to the total. When the form-level IsFree flag is set, every row
                ' adds 0.
                sumIF = " (case when IsFree=1 then 0 else Msub end) "
                If IsFree Then sumIF = " 0 "
                If DisplayCol = "" Then
                    DisplayCol = sumIF & SumCol

                Else
                    DisplayCol = DisplayCol & " , " & sumIF & SumCol

                End If
            ElseIf DisplayColLst(i) = "mdetail,id,2" Then
                If DisplayCol = "" Then
                    DisplayCol = " binmaterial.MCount "
                Else
                    DisplayCol = DisplayCol & " , binmaterial.MCount "
                End If

            ElseIf DisplayColLst(i) = "mdetail,toothkind,0" Then
                If DisplayCol = "" Then
                    DisplayCol = " binmaterial.MName "
                Else
                    DisplayCol = DisplayCol & " , binmaterial.MName "
                End If

            ElseIf DisplayColLst(i) = "mdetail,tposition,0" Then
                If DisplayCol = "" Then
                    ' Four empty columns A to D take the place of the tooth-position columns, so
                    ' each column still lines up with the main select in the union.
                    DisplayCol = " '' A,'' B ,'' C,'' D "
                Else
                    DisplayCol = DisplayCol & " ,'' A,'' B ,'' C,'' D  "
                End If
            ElseIf DisplayColLst(i) = "mechanic,currentprocedure,3" Then
                If DisplayCol = "" Then
                    DisplayCol = " ''"
                Else
                    DisplayCol = DisplayCol & " ,''  "
                End If
            ElseIf DisplayColLst(i) = "mechanic,redokind,0" Then
                If DisplayCol = "" Then
                    DisplayCol = " ''"
                Else
                    DisplayCol = DisplayCol & " ,''  "
                End If
            ElseIf DisplayColLst(i) = "mechanic,facturestate,3" Then
                If DisplayCol = "" Then
                    DisplayCol = " ''"
                Else
                    DisplayCol = DisplayCol & " ,''  "
                End If
            ElseIf DisplayColLst(i) = "mechanic,sub,0" Then
                sumIF = " mechanic.sub sub "
                If IsFree Then sumIF = " 0 sub "
                If DisplayCol = "" Then
                    DisplayCol = sumIF
                Else
                    DisplayCol = DisplayCol & " , " & sumIF

                End If
            Else
                If DisplayCol = "" Then
                    ' The last two characters (the comma and a one-digit flag) are cut, and the
                    ' comma becomes a dot. For example, "mdetail,factureno,0" becomes
                    ' "mdetail.factureno".
                    DisplayCol = DisplayColLst(i).ToString.Substring(0, DisplayColLst(i).ToString.Length - 2).Replace(",", ".")
                Else
                    DisplayCol = DisplayCol & " ," & DisplayColLst(i).ToString.Substring(0, DisplayColLst(i).ToString.Length - 2).Replace(",", ".")
                End If
            End If
        Next
        ' The IndexOf checks are case-sensitive. Appending mdetail.MID when an invoice number is
        ' shown adds a column that no DisplayColLst entry supplies.
        If DisplayCol.IndexOf("factureno") > -1 And DisplayCol.IndexOf(",mdetail.MID ") < 0 Then
            DisplayCol = DisplayCol & ",mdetail.MID "
        End If
        If DisplayCol <> "" Then
            BinmaterialDoc = " Union  Select Distinct " & DisplayCol & " From " & TableName & ",binmaterial" & strWHERE & ""
        Else
            ' Exiting here, like jumping to nohandler, leaves the function's result unset, so it
            ' returns Nothing.
            Exit Function
        End If
nohandler:
    End Function
End Class
