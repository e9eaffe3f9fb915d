Imports grproLib
Imports System.Data.SqlClient
Imports System.Collections

Imports DentalLibrary

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "变量定义"


#End Region
    ''' <summary>
    ''' 计算统计各产品或类别数
    ''' </summary>
    ''' <param name="StrKind"></param>
    ''' <param name="str"></param>
    ''' <remarks></remarks>
    Private Sub calculateProductSummary(ByVal StrKind As String, ByVal str As String, ByVal strHname As String)
        ' Builds one summary string for the report field named by StrKind. TotalProductField
        ' counts rows per product name and unit, TotalKindField per product kind and unit, and str
        ' is appended as an extra condition.
        Dim strWhere As String = ""
        Dim strMTable As String = ""
        Dim dt As New DataTable
        Dim MTable As String = ""
        Dim Name As String = ""
        Dim Price As String = ""
        ' product is added to the shared TableNameLst so the grouping columns can be joined.
        ' calculateSubOrCountSummary removes it again, so the list's contents depend on which of
        ' the two ran last.
        If StrKind = "TotalProductField" Or StrKind = "TotalKindField" Then
            If TableNameLst.IndexOf("product") < 0 Then
                TableNameLst.Add("product")
            End If
        End If
        If GetTwoTableRelation(TableNameLst, strWhere) = 0 Then
            Exit Sub
        End If
        strWhere = " Where 1= 1" & strWhere & PublicWhere
        Dim i As Integer
        For i = 0 To TableNameLst.Count - 1
            If strMTable = "" Then
                strMTable = TableNameLst(i)
            Else
                strMTable = strMTable & "," & TableNameLst(i)
            End If
        Next i
        If IsShowSumPrice = 0 Then
            Price = ""
        Else
            Price = ",SUM(mdetail." & Me.Price & ") "
        End If
        ' When POtherName is among the chosen report columns, a non-empty PValue.POthername
        ' replaces the product name. This applies both in the main query and in the bound-material
        ' part, which uses the alias P.
        If StrKind = "TotalProductField" Then
            Name = "P.Name"
            MTable = " Product.name "
            If getIsCol("POtherName") = True Then
                MTable = "(Case when Isnull(POthername,'') <>'' then PValue.POthername else Product.name end )   "
                Name = "(Case when Isnull(POthername,'') <>'' then PValue.POthername else P.name end )   "
            End If
            strMTable = "Select " & MTable & " Name,cast(count(1) as float),Unit " & Price & " from  " & strMTable & strWhere & str & " Group by  " & MTable & ",Unit"
        ElseIf StrKind = "TotalKindField" Then
            Name = "P.Kind"
            strMTable = "Select Product.Kind ,cast(count(1) as float),Unit " & Price & " from  " & strMTable & strWhere & str & " Group by  Product.Kind,Unit"
        End If
        If StrKind = "TotalProductField" Or StrKind = "TotalKindField" Then
            ' Unless NoBinmaterial is nonzero, bound-material usage is appended with UNION. UNION
            ' also merges rows that are identical in both halves.
            If NoBinmaterial = 0 Then
                strMTable = strMTable & UnionBinmaterial(Name, str, Price)
            End If
        End If
        dt = modDataBase.DataS(strMTable)
        If dt.Rows.Count <= 0 Then
            Exit Sub
        End If
        ' strWhere is reused as the output buffer. Every non-blank cell is appended, with two
        ' spaces before a row's first cell and one before the others, so (Crown, 3, pcs) gives "
        ' Crown 3 pcs".
        strWhere = ""
        For i = 0 To dt.Rows.Count - 1
            For j As Integer = 0 To dt.Columns.Count - 1
                If dt.Rows(i).Item(j).ToString.Trim <> "" Then
                    If strWhere = "" Or j = 0 Then
                        strWhere = strWhere & "  " & dt.Rows(i).Item(j)
                    Else
                        strWhere = strWhere & " " & dt.Rows(i).Item(j)
                    End If
                End If
            Next
        Next
        If StrKind = "TotalProductField" Then
            Report.FieldByName("TotalProductField").AsString = strWhere
        ElseIf StrKind = "TotalKindField" Then
            Report.FieldByName("TotalKindField").AsString = strWhere
        End If
    End Sub
    ''' <summary>
    ''' 计算一个模型中的数量
    ''' </summary>
    ''' <param name="StrKind"></param>
    ''' <param name="str"></param>
    ''' <remarks></remarks>
    Private Sub calculateSubOrCountSummary(ByVal StrKind As String, ByVal str As String, ByVal strHname As String)
        ' Fills a money or count report field. TotalCountField counts distinct mechanic IDs, and
        ' the other kinds sum the Sub amount.
        Dim strWhere As String = ""
        Dim RsCount As Integer = 0
        Dim strMTable As String = ""
        Dim dt As New DataTable

        ' product is dropped from the shared table list so this query does not join it. This
        ' undoes what calculateProductSummary added.
        TableNameLst.Remove("product")

        If GetTwoTableRelation(TableNameLst, strWhere) = 0 Then
            Exit Sub
        End If
        strWhere = " Where 1= 1" & strWhere & PublicWhere
        Dim i As Integer
        For i = 0 To TableNameLst.Count - 1
            If strMTable = "" Then
                strMTable = TableNameLst(i)
            Else
                strMTable = strMTable & "," & TableNameLst(i)
            End If
        Next i

        ' Money totals are computed only when lstSumMoney contains "Sub". IsFree forces a total of
        ' 0. HospitalSubField uses strHname as its condition, AllSubField uses none, and any other
        ' kind keeps str.
        If StrKind <> "TotalCountField" Then
            If lstSumMoney.IndexOf("Sub") > -1 Then
                If IsFree Then
                    dt = modDataBase.DataS("Select 0 ")
                Else
                    If StrKind = "HospitalSubField" Then
                        str = strHname
                    ElseIf StrKind = "AllSubField" Then
                        str = ""
                    End If
                    ' DISTINCT over (MID, sub) counts each record's amount once even when joins
                    ' repeat it. MID 5 with sub 100, joined to three detail rows, still adds only
                    ' 100.
                    dt = modDataBase.DataS("Select Sum(Sub) From ( Select  distinct MID,sub from " & strMTable & strWhere & str & ") QQ ")
                End If
                If dt.Rows.Count > 0 Then
                    ' A sum over no rows is NULL, which ToString turns into an empty field value.
                    Report.FieldByName(StrKind).AsString = dt.Rows(0).Item(0).ToString
                End If
            End If
        Else
            dt = modDataBase.DataS("Select " & " count(Distinct Mechanic.ID) from  " & strMTable & strWhere & str)
            If dt.Rows.Count > 0 Then
                Report.FieldByName("TotalCountField").AsString = dt.Rows(0).Item(0).ToString
            End If
        End If


    End Sub

#Region "需要判断两个表才实现"

    ''' <summary>
    ''' 产品统计时提取绑定领用数量
    ''' </summary>
    ''' <param name="Name">绑定材料的名称</param>
    ''' <param name="str">模型中的条件</param>
    ''' <param name="Price">价格</param>
    ''' <returns></returns>
    ''' <remarks>因为绑定也有材料的绑定，小于零的绑定都拿到模型中使用，所有使用Number是大于零的都拿出来算
    ''' 不管是使用次数（count）还是金额(number)，分为所有和医院
    ''' </remarks>
    Private Function UnionBinmaterial(ByVal Name As String, Optional ByVal str As String = "", Optional ByVal Price As String = "") As String
        ' Returns a " Union select ..." fragment for bound materials: binmaterial rows matched to
        ' the mechanic record and the detail's tooth kind. Each row gives a name, the summed
        ' MCount and the unit, grouped by Name and Unit.
        Dim strPrice As String = ""

        ' The caller's Price only signals that a price column is wanted. It is replaced by
        ' Msub/MCount so the union keeps the main query's column count, and Msub and MCount join
        ' the grouping.
        If Price <> "" Then
            Price = ",Cast(Msub/MCount as float)"
            strPrice = ",Msub,MCount"
        End If
        ' PublicWhere is rewritten, Toothkind to MName and Product to PJ, so the shared filter
        ' applies to the material tables. String.Replace is case-sensitive, so other spellings
        ' stay unchanged.
        Return " Union  select " & Name & " Name,sum(b.MCount) Num,Unit" & Price & " from mechanic   join mdetail  on mechanic.id=mdetail.mid  Join Hospital H on mechanic.Hname=H.Name  join binmaterial b on mechanic.id=b.mid and mdetail.toothkind=b.Proname  Left join Pvalue on Pvalue.HID=H.ID and Pvalue.PName=b.MName and Isnull(Pvalue.IsMaterial,0)=1   join PJ p on p.Name=b.MName and Isnull(p.IsMaterial,0)=1  Where 1=1 " & PublicWhere.Replace("Toothkind", "MName").Replace("Product", "PJ") & str & " group by " & Name & ",Unit " & strPrice
    End Function

#End Region
    ''' <summary>
    ''' 判断是否有不是基本栏目的字段是不是打勾添加到报表中
    ''' </summary>
    ''' <param name="strColName">字段</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getIsCol(ByVal strColName As String)
        ' A linear search of ColumnLst for an exact m_FieldName match. The function declares no
        ' return type, so the Boolean comes back as Object.
        Dim i As Integer = 0
        For Each d As ColumnInfo In ColumnLst
            If d.m_FieldName = strColName Then
                Return True
            End If
        Next
        Return False
    End Function


End Class
