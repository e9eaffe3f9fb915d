' Sets up an operations search form: on load it fills lookup lists, sizes itself to the main
' window, sets a 30-day date range and builds a product tree and a customer tree. The province,
' city and county combos cascade: each selection rebuilds the next list from the
' AreaGuidDictionary hierarchy for China, using lstProvince to turn a province name into a child
' index. The flags IsProvinceFist and intFlage hold back change handlers while lists are rebound.
' The search buttons run product or client searches depending on whether TabKind's selected index
' is above 0. waitstart starts a BackgroundWorker that animates a progress form until waitend
' cancels it, so the two must be called in pairs.
Imports System
Imports Heng9AreaGuid
Imports System.Data
Imports System.Threading.Thread
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.ComponentModel 'BackgroundWorker使用
Partial Public Class frmOperation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The lookups and province list are filled before the date pickers are set, and both trees are
    ''' built last, after the date pickers' TextChanged handlers have already run searchProOrCli.
    ''' </summary>
    Private Sub frmOperation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Top = 0
            Me.Left = 0

            ReadXML()
            getCountry()
            getFacKind()
            getOperator()

            initProvinceInfo()
            getArea()
            getMQuality()
            Label5.Text = gstrTryKind
            ' When the main toolbar is showing, 17 more pixels of height are taken off (47 rather
            ' than 30), so the form fits below it.
            If g_frmMain.tlbMain.Visible = True Then
                Me.Height = gHeight - 47
                Me.Width = gWidth - 4

            Else
                Me.Height = gHeight - 30
                Me.Width = gWidth - 4
            End If

            If cboTimeKind.Items.Count > 0 Then cboTimeKind.SelectedIndex = 0

            ' Isnull turns a missing value1 into 0, so only an explicit 1 shows the two
            ' checkboxes. Any other value hides them, forces both to checked and shows the
            ' try-status panel instead.
            StartNewTry = GetFirstRecord("select Isnull(value1,0) from SystemSet where Kind ='StartNewTry'", 1, 0)
            If StartNewTry = 1 Then
                chkFirstTry.Visible = True
                chkTry.Visible = True
                pnlTry.Visible = False
                grpTry.Text = ""
                grpTry.Height = 32
            Else
                chkFirstTry.Visible = False
                chkTry.Visible = False
                chkFirstTry.Checked = True
                chkTry.Checked = True
                grpTry.Text = "试戴状态"
                pnlTry.Visible = True
                grpTry.Height = 38
                pnlTry.Enabled = True
            End If

            ' Setting Value and then Text raises dtpStart_TextChanged and dtpEnd_TextChanged, so
            ' each of these lines can run searchProOrCli. The range runs from 30 days before today
            ' at 00:00 to today at 23:59.
            dtpStart.Value = Now.AddDays(-30)
            dtpEnd.Value = Now
            dtpStart.Text = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, dtpStart.Value, 1) & " 00:00"
            dtpEnd.Text = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, dtpEnd.Value, 1) & " 23:59"
            clsPro(1)
            ChangeKind()
            getCustomTree()
            getProductTree()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "frmOperation_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmOperation_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            ' Clears the shared blnOperation flag whenever the form closes, whether through
            ' cmdClose or any other way.
            blnOperation = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "frmOperation_Closed", Err.Description)
        End Try
    End Sub
    Private Sub TabKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabKind.SelectedIndexChanged
        Try
            If TabKind.SelectedIndex > 0 Then
                searchProOrCli()
            Else
                searchProOrCli()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "TabKind_SelectedIndexChanged", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' lstProvince is filled only once, in the dictionary's child order, so a name's position in it
    ''' is the child index that initCityInfo and initXianOrQuInfo use. The combo itself lists
    ''' Hospital provinces instead, so the two are linked only by matching text.
    ''' </summary>
    Private Sub initProvinceInfo()
        Dim Area As New AreaGuidDictionary
        Dim i As Integer = 0
        Dim Province As New ArrayList
        Dim ProvinceInfo As String = ""
        Dim Country As String = "China"
        ' 向省份下拉列表里添加中国所有的省份
        Dim dt As New DataTable
        If lstProvince.Count <= 0 Then
            For i = 0 To Area.GetAreaByCountryName(Country).Children.Count - 1
                ProvinceInfo = Area.GetAreaByCountryName(Country).Children(i).DisplayName
                lstProvince.Add(ProvinceInfo)
            Next
        End If
        ' Takes the distinct non-empty provinces from Hospital, sorted in descending order by the
        ' matching DefArea province. A province with no DefArea match sorts as an empty string.
        dt = DataS("select  distinct Isnull(Province,'') Area,Isnull((select top 1 DefArea.Province from DefArea Where DefArea.Province=Hospital.Province),'')  Province  from Hospital where Isnull(Province,'')<>''  order by Province desc ")
        For i = 0 To dt.Rows.Count - 1
            Province.Add(dt.Rows(i)("Area"))
        Next

        ' While DataSource is assigned, IsProvinceFist = 1 makes cboArea1_SelectedIndexChanged
        ' return early, so no city list is built. Setting the index to -1 afterwards leaves the
        ' combo showing nothing.
        IsProvinceFist = 1
        cboArea1.DataSource = Province
        IsProvinceFist = 0
        cboArea1.SelectedIndex = -1
    End Sub

    Private Sub initCityInfo()
        Dim Area As New AreaGuidDictionary
        Dim i As Integer = 0
        Dim city As New ArrayList
        Dim CityInfo As String = ""
        ' IndexOf returns -1 when the combo text is not a dictionary province name, and then the
        ' city list stays empty.
        Dim ProvinceIndex As Integer = lstProvince.IndexOf(cboArea1.Text)
        Dim CityIndex As Integer
        Dim Country As String = "China"
        If ProvinceIndex < 0 Then
        Else
            ' 向城市下拉列表里添加城市的名称
            For i = 0 To Area.GetAreaByCountryName(Country).Children(ProvinceIndex).Children.Count - 1
                CityInfo = Area.GetAreaByCountryName(Country).Children(ProvinceIndex).Children(i).DisplayName
                city.Add(CityInfo)
            Next
        End If

        ' Binding a new list, even an empty one, replaces the old cities. Clearing both texts
        ' leaves no stale city or county showing.
        cboCity.DataSource = city
        cboCity.SelectedIndex = -1

        cboCity.Text = ""
        cboCounty.Text = ""
    End Sub

    Private Sub initXianOrQuInfo()
        Dim area As New AreaGuidDictionary
        Dim i As Integer = 0
        Dim county As New ArrayList
        Dim countyInfo As String = ""
        Dim ProvinceIndex As Integer = lstProvince.IndexOf(cboArea1.Text)
        Dim CityIndex As Integer = cboCity.SelectedIndex
        Dim Country As String = "China"
        ' CityIndex is used as a dictionary child index. That works only because cboCity was bound
        ' from those same children in the same order. If either index is negative, the county list
        ' is bound empty.
        If CityIndex < 0 Or ProvinceIndex < 0 Then
        Else
            ' 向地区下拉列表里添加地区的名称
            For i = 0 To area.GetAreaByCountryName(Country).Children(ProvinceIndex).Children(CityIndex).Children.Count - 1
                countyInfo = area.GetAreaByCountryName(Country).Children(ProvinceIndex).Children(CityIndex).Children(i).DisplayName
                county.Add(countyInfo)
            Next
        End If
        cboCounty.DataSource = county

        cboCounty.SelectedIndex = -1
        cboCounty.Text = ""
    End Sub
    Private Sub cboArea1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboArea1.SelectedIndexChanged
        ' Skips the cascade while initProvinceInfo is binding the province list.
        If IsProvinceFist = 1 Then : Exit Sub : End If
        Call initCityInfo()

        Call cboArea_SelectedIndexChanged()
    End Sub

    Private Sub cboCity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCity.SelectedIndexChanged
        Call initXianOrQuInfo()
        Call cboArea_SelectedIndexChanged()
    End Sub

    Private Sub cboCounty_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call cboArea_SelectedIndexChanged()
    End Sub
    ''' <summary>
    ''' One handler covers text changes in all three area combos. Setting the class field intFlage
    ''' to 1 suppresses it.
    ''' </summary>
    Private Sub cboArea1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboArea1.TextChanged, cboCity.TextChanged, cboCounty.TextChanged

        If intFlage = 1 Then : Exit Sub : End If
        Call cboArea_SelectedIndexChanged()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            ' SetSearchT runs before either branch. The button is disabled during the search and
            ' re-enabled on both the normal and the error path, so a failure cannot leave it dead.
            SetSearchT()
            cmdSearch.Enabled = False
            ' An index above 0 means the product tab: product results are cleared with clsPro(0)
            ' and reloaded. Otherwise client results are cleared and reloaded.
            If TabKind.SelectedIndex > 0 Then
                clsPro(0)
                proResult()
            Else
                clsCli()
                cliResult()
            End If
            cmdSearch.Enabled = True
        Catch ex As Exception
            cmdSearch.Enabled = True
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "cmdSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdSearchAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchAll.Click
        Try
            ' Same tab rule as cmdSearch_Click, but it calls the All… searches and clears no
            ' results first.
            SetSearchT()
            cmdSearchAll.Enabled = False

            If TabKind.SelectedIndex > 0 Then
                AllProResult()
            Else
                AllCliResult()
            End If
            cmdSearchAll.Enabled = True
        Catch ex As Exception
            cmdSearchAll.Enabled = True
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "cmdSearchAll_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "cmdClose_Click", Err.Description)
        End Try
    End Sub

    Private Sub dtpDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            searchProOrCli()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "dtpDate_TextChanged", Err.Description)
        End Try
    End Sub

    Private Sub dtpEnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEnd.TextChanged
        Try
            searchProOrCli()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "dtpEnd_TextChanged", Err.Description)
        End Try
    End Sub


    Private Sub dtpStart_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.TextChanged
        Try
            searchProOrCli()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "dtpStart_TextChanged", Err.Description)
        End Try
    End Sub
    Private Sub waitstart()
        Me.Cursor = Cursors.WaitCursor
        ' RunWorkerAsync throws if the worker is already busy, so a second waitstart before
        ' waitend fails.
        BackgroundWorker1.RunWorkerAsync()
    End Sub
    Private Sub waitend()
        ' CancelAsync only sets CancellationPending, which needs WorkerSupportsCancellation to be
        ' enabled on the worker. The loop in showProgress notices it within about one 50 ms sleep.
        BackgroundWorker1.CancelAsync()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        showProgress(DirectCast(sender, BackgroundWorker))
    End Sub

    ''' <summary>
    ''' Runs on the worker thread for as long as cancellation is not requested, and disposes the
    ''' progress form once the loop exits.
    ''' </summary>
    Private Sub showProgress(ByVal worker As BackgroundWorker)
        Dim frm As New frmProgress
        frm.Label1.Text = "正在检索，请稍等。。。。。。。。。"
        frm.Show()
        frm.Refresh()
        ' Starting from 0, the value steps 10, 20 … 100 and then back to 0. That is 11 ticks of 50
        ' ms, so about 0.55 s per sweep.
        While (worker.CancellationPending = False)
            If frm.ProgressIndicator.Value = 100 Then
                frm.ProgressIndicator.Value = 0
            Else
                frm.ProgressIndicator.Value += 10
            End If
            System.Threading.Thread.Sleep(50)
        End While
        frm.ProgressIndicator.MarqueeAnimationSpeed = 0
        frm.Hide()
        frm.Dispose()
    End Sub
    Private Sub getProductTree()

        ' The local intFlage hides the class field of the same name, so these loops do not affect
        ' the cboArea1_TextChanged guard.
        Dim intFlage, j, k As Integer
        Dim strSql As String = ""
        Dim dt2 As New DataTable
        Dim dt3 As New DataTable
        Dim dt1 As New DataTable
        tvSB.Nodes.Clear()
        tvSB.Nodes.Add("全部")

        ' The tree has four levels: "全部", then first kinds, then second kinds or kind strings,
        ' then product names.
        strSql = "select FirstKindName,ID from FirstKind "
        ' Synthetic first-kind rows with ID 0 are added by Union only when matching products
        ' exist. Union also drops duplicate rows.
        If GetFirstRecord("Select Count(ID) from Product Where Kind='' or kind is null or Isnull(KindID,0)=0 ", 1, 0) > 0 Then
            strSql = strSql & " Union Select '未定义大类',0 "
        End If
        If GetFirstRecord("Select Count(ID) from Product Where IsInvalid=1 ", 1, 0) > 0 Then
            strSql = strSql & " Union Select '作废大类',0 "
        End If
        Try
            dt1 = DataS(strSql)
            For intFlage = 0 To dt1.Rows.Count - 1
                tvSB.Nodes(0).Nodes.Add(dt1.Rows(intFlage)(0))
                ' Undefined-kind children are the distinct kind strings of valid products that
                ' have no usable kind. Voided children are a single row with the same voided
                ' label. All other rows take their second kinds from FirstKindID.
                If dt1.Rows(intFlage)(0) = "未定义大类" Then
                    strSql = "select distinct Isnull(kind,'') kind from product where IsInvalid<>1 And (Kind='' or kind is null or Isnull(KindID,0)=0) order by  kind"
                ElseIf dt1.Rows(intFlage)(0) = "作废大类" Then
                    strSql = " Select '作废大类' "
                Else
                    strSql = "select isnull(KindName,'') KindName from SecondKind where FirstKindID=" & dt1.Rows(intFlage)(1)
                End If
                dt2 = DataS(strSql)
                For j = 0 To dt2.Rows.Count - 1
                    ' The index Nodes(intFlage) and later Nodes(j) work only because the nodes are
                    ' added in the same order as the rows they are read from.
                    tvSB.Nodes(0).Nodes(intFlage).Nodes.Add(dt2.Rows(j)(0))
                    ' The voided second-level node lists invalid product names. Every other node
                    ' lists valid products whose kind text equals the node text, with quotes
                    ' doubled.
                    If dt2.Rows(j)(0) = "作废大类" Then
                        strSql = "select distinct Name from product where IsInvalid=1 order by Name"
                    Else
                        strSql = "select distinct Name from product where IsInvalid<>1 and Isnull(kind,'') ='" & dt2.Rows(j)(0).ToString().Replace("'", "''") & "'  order by Name"
                    End If
                    dt3 = DataS(strSql)
                    For k = 0 To dt3.Rows.Count - 1
                        tvSB.Nodes(0).Nodes(intFlage).Nodes(j).Nodes.Add(dt3.Rows(k)(0))
                    Next
                Next
            Next
            tvSB.Nodes(0).Expand()
        Catch ex As Exception
            ' Shows the three loop counters of the failing row. Nodes added before the failure
            ' stay in the tree.
            MsgBox(intFlage & "," & j & "," & k)
        End Try

    End Sub
    ''' <summary>
    ''' Builds a SQL filter fragment, strCC, and passes it to SetTreeNode. The load code calls this
    ''' with no arguments, so there only the VIP rule applies.
    ''' </summary>
    Private Sub getCustomTree(Optional ByVal StrCountry As String = "", _
                              Optional ByVal strArea As String = "", _
                              Optional ByVal strSalesMan As String = "")
        Dim strCC As String = ""

        Try
            If StrCountry.Trim <> "" Then
                strCC = " And HCountry ='" & StrCountry.Trim.Replace("'", "''") & "' "
            End If
            ' An empty or "全部" salesman means no salesman filter.
            If strSalesMan.Trim = "全部" Or strSalesMan.Trim = "" Then
            Else
                If strSalesMan.Trim <> "" Then
                    strCC &= " And Salesman ='" & strSalesMan.Trim.Replace("'", "''") & "' "
                End If
            End If
            ' The character at zero-based position 29 of gUserPurview must be 1 to include VIP
            ' customers. A shorter or non-numeric string throws, and the catch leaves the old tree
            ' in place.
            If CDbl(gUserPurview.Substring(29, 1)) = 1 Then
            Else
                strCC &= " and isnull(IsVip,0)<>1 "
            End If

            ' strArea is appended as it is, so callers must give a complete clause that starts
            ' with And.
            If strArea <> "" Then strCC = strCC & strArea
            tvCustom.Nodes.Clear()
            SetTreeNode(tvCustom, "", strCC)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
