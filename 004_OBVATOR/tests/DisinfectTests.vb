''' <summary>
''' 消毒记录 (frmDisinfect): the orders taken for one disinfection, and 消毒记录查询 (frmDisinfection): its print of the
''' searched records; each opened from its menu item and driven through its controls.
''' </summary>
<Collection("OBVATOR")>
Public Class DisinfectTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>An order of one crown on tooth 11 for the hospital, accepted today; returns its ID.</summary>
    Private Function NewOrder(ByVal fno As String, ByVal hname As String) As Integer
        ' Due three days after acceptance, in box B01; the order number and hospital get the
        ' suffix.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel,Sub,BoxNo) " &
                                "values (@p0,@p1,'医生','患者',getdate(),dateadd(dd,3,getdate()),0,0,0,0,100,'B01')", fno & sfx, hname & sfx)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,'烤瓷冠',11,'A2',100)", mid)
        Return mid
    End Function

    ''' <summary>A disinfection step (a Dept row named under SystemSet DisinfectDept) and its operator, number = name;
    ''' returns the step's ID for the clean-up.</summary>
    Private Function DisinfectStep(ByVal name As String) As Integer
        ' The step is named with the suffix. The employee's Name is the code typed as operator
        ' number, and EmployProduce assigns the employee to the step.
        Dim sid As Integer = fx.Id("insert into Dept (Name,Dorder,IsExist,EndDays) values (@p0,1,0,1)", "进厂消毒" & sfx)
        Dim eid As Integer = fx.Id("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,@p2,'在职')", name & sfx, "消毒员" & name & sfx, "消毒部" & sfx)
        fx.Query("insert into EmployProduce (EID,PID) values (@p0,@p1)", eid, sid)
        ' This row makes the step a disinfection step; it is the only row the tests' Finally
        ' blocks delete again.
        fx.Query("insert into SystemSet (Kind,Value1,PID) values ('DisinfectDept','1',@p0)", sid)
        Return sid
    End Function

    <Fact>
    Public Sub Disinfect_AnOrderTypedAgainWithSpaces_IsTakenOnce()
        Dim sid As Integer = DisinfectStep("XA")
        Try
            NewOrder("XA1", "消毒医院")
            fx.Main.mnuDisinfect.PerformClick()
            Dim f As frmDisinfect = g_frmDisinfect
            Using dlg As New Dialogs()
                Enter(f.txtAssessorID, "XA" & sfx)
                Enter(f.txtFactureNO, "XA1" & sfx)
                ' The same order is typed again with a leading and a trailing space; the list
                ' holds it once and no message appears.
                Enter(f.txtFactureNO, " XA1" & sfx & " ")
                Assert.Empty(dlg.Texts)
            End Using
            Assert.Equal({"XA1" & sfx}, f.lstFactureNO.Items.Cast(Of String)().ToArray())
            f.Close()
        Finally
            fx.Query("delete from SystemSet where Kind='DisinfectDept' and PID=@p0", sid)
        End Try
    End Sub

    <Fact>
    Public Sub Disinfect_AnUnknownOperatorAfterAKnownOne_TakesNoOrder()
        Dim sid As Integer = DisinfectStep("XB")
        Try
            NewOrder("XB1", "消毒医院")
            fx.Main.mnuDisinfect.PerformClick()
            Dim f As frmDisinfect = g_frmDisinfect
            Using dlg As New Dialogs()
                Enter(f.txtAssessorID, "XB" & sfx)
                ' The unknown operator replaces the known one. The first message comes here and
                ' the second when the order is entered, and no order is listed.
                Enter(f.txtAssessorID, "NOBODY" & sfx)
                Enter(f.txtFactureNO, "XB1" & sfx)
                Assert.Equal({"该员工不存在或者所在部门不是消毒部门！", "操作员所属部门有误，请和管理员联系！"}, dlg.Texts)
            End Using
            Assert.Empty(f.lstFactureNO.Items)
            f.Close()
        Finally
            fx.Query("delete from SystemSet where Kind='DisinfectDept' and PID=@p0", sid)
        End Try
    End Sub

    <Fact>
    Public Sub Disinfection_PrintsTheOneSearchedRecord_DoneInTheEndDaysEvening()
        Dim day As Date = Today.AddDays(-30)
        Dim mid As Integer = NewOrder("XP1", "消毒打印医院")
        ' One record on that day, from 20:00 to 20:30.
        fx.Query("insert into Disinfect (MID,Dept,EName,STime,ETime) values (@p0,'模型消毒',@p1,@p2,dateadd(mi,30,@p2))", mid, "消毒员" & sfx, day.AddHours(20))
        fx.Main.mnuDisinfection.PerformClick()
        Dim f As frmDisinfection = g_frmDisinfection
        f.radDates.Checked = True
        ' The end picker's value is noon of the record's day while the record starts at 20:00. It
        ' is still expected in the result, so the search takes the end day whole.
        f.dtpStart.Value = day.AddDays(-1).AddHours(12)
        f.dtpEnd.Value = day.AddHours(12)                   'the pickers show the date only; the time of day stays
        ' The hospital filter carries the suffix, so only this test's order can match.
        f.cboHName.Text = "消毒打印医院" & sfx
        f.btnSelect.PerformClick()
        Assert.Equal({"XP1" & sfx}, f.dgwSet.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("订单编号").Value)).ToArray())
        Using dlg As New Dialogs()
            f.btnPrint.PerformClick()
            Assert.Empty(dlg.Texts)
        End Using
        ' The print preview is the last open form whose type is named PreviewForm; its Document's
        ' Text is read by reflection.
        Dim preview As Form = Application.OpenForms.Cast(Of Form)().Last(Function(w) w.GetType().Name = "PreviewForm")
        Dim doc As Object = preview.GetType().GetProperty("Document").GetValue(preview)
        Dim text As String = CStr(doc.GetType().GetProperty("Text").GetValue(doc))
        preview.Close()
        f.Close()
        ' The printed text contains the order number found by the search.
        Assert.Contains("XP1" & sfx, text)
    End Sub
End Class
