''' <summary>
''' 消毒记录 (frmDisinfect): the orders taken for one disinfection, opened from its menu item and driven through its
''' controls.
''' </summary>
<Collection("OBVATOR")>
Public Class DisinfectTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>Types text into the box and presses Enter (KeyDown and KeyUp, as the keyboard raises them).</summary>
    Private Shared Sub Enter(ByVal txt As Control, ByVal text As String)
        txt.Text = text
        Raise(txt, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Raise(txt, "OnKeyUp", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>An order of one crown on tooth 11 for the hospital, accepted today; returns its ID.</summary>
    Private Function NewOrder(ByVal fno As String, ByVal hname As String) As Integer
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel,Sub,BoxNo) " &
                                "values (@p0,@p1,'医生','患者',getdate(),dateadd(dd,3,getdate()),0,0,0,0,100,'B01')", fno & sfx, hname & sfx)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,'烤瓷冠',11,'A2',100)", mid)
        Return mid
    End Function

    ''' <summary>A disinfection step (a Dept row named under SystemSet DisinfectDept) and its operator, number = name;
    ''' returns the step's ID for the clean-up.</summary>
    Private Function DisinfectStep(ByVal name As String) As Integer
        Dim sid As Integer = fx.Id("insert into Dept (Name,Dorder,IsExist,EndDays) values (@p0,1,0,1)", "进厂消毒" & sfx)
        Dim eid As Integer = fx.Id("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,@p2,'在职')", name & sfx, "消毒员" & name & sfx, "消毒部" & sfx)
        fx.Query("insert into EmployProduce (EID,PID) values (@p0,@p1)", eid, sid)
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
End Class
