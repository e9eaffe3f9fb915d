Imports System.Reflection

''' <summary>
''' 质检发货 (frmFinished): the delivery note (送货单) of the orders in the grid, which records them in the settlement
''' tables (SendCheck, SendCheckDetail), read back from the database.
''' </summary>
<Collection("OBVATOR")>
Public Class FinishedTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>Runs body; each message box it shows gets Yes (or OK) and its text kept, the first only after meanwhile
    ''' has run (another workstation at work while the box waits); each print preview is closed.</summary>
    Private Shared Function Answer(ByVal meanwhile As Action, ByVal body As Action) As List(Of String)
        ' The message box form's text and buttons are private fields, so they are read by
        ' reflection.
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim texts As New List(Of String)
        ' The WinForms timer ticks on the UI thread. That means it still fires while the body is
        ' blocked in a modal box, every 100 ms, until Using disposes it.
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     ' OpenForms is copied first, because closing forms inside the
                                     ' loop changes the collection.
                                     For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                         If f.GetType().FullName = "System.Windows.Forms.MessageBox+MessageBoxForm" Then
                                             ' The meanwhile action runs only once, before the
                                             ' first text is kept, so it happens while the first
                                             ' box is still waiting for an answer.
                                             If texts.Count = 0 Then meanwhile()
                                             texts.Add(CStr(f.GetType().GetField("msgbox_text", flags).GetValue(f)))
                                             ' Yes or OK is clicked when present. A box with
                                             ' neither button is simply closed.
                                             Dim btn As Button = CType(f.GetType().GetField("buttons", flags).GetValue(f), Button()).FirstOrDefault(Function(b) b IsNot Nothing AndAlso (b.Text = "Yes" OrElse b.Text = "OK"))
                                             If btn Is Nothing Then f.Close() Else btn.PerformClick()
                                         ElseIf TypeOf f Is PrintPreviewDialog AndAlso f.Visible Then
                                             f.Close()
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            body()
        End Using
        Return texts
    End Function

    <Fact>
    Public Sub Finished_NoteRecordedAgainWhileItsNumberIsTaken_KeepsThePreviousRecord()
        ' SN1 is already finished and marked to be sent. It is the order typed into the grid and
        ' put on the note.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel,Sub) " &
                                   "values (@p0,@p1,'医生','患者',getdate(),dateadd(dd,3,getdate()),1,1,0,0,100)", "SN1" & sfx, "结算医院" & sfx)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,'烤瓷冠',11,'A2',100)", mid)
        ' A second order for the same hospital, which the other workstation records during the
        ' wait.
        Dim mid2 As Integer = fx.Id("insert into Mechanic (FactureNo,HName,AcceptDate,Finished,NeedSend,TryState,IsCancel,Sub) values (@p0,@p1,getdate(),1,1,0,0,100)", "SN2" & sfx, "结算医院" & sfx)
        ' An existing settlement record already holds SN1. This is what triggers the "already in
        ' the settlement table" question.
        Dim scid As Integer = fx.Id("insert into SendCheck (SendNo,SendDate,SendPerson,CheckPerson,CheckState) values ('20011001',getdate(),'发货员','',1)")
        fx.Query("insert into SendCheckDetail (SCID,MID,Money,CMoney,IsDiscount) values (@p0,@p1,100,100,0)", scid, mid)
        fx.Main.mnuFinished.PerformClick()
        Dim f As frmFinished = g_frmFinished
        ' Automatic finish and send are both off, so typing the order number only adds it to the
        ' grid.
        f.chkAutoFinish.Checked = False
        f.chkAutoSend.Checked = False
        Using dlg As New Dialogs()
            Enter(f.txtFNo, "SN1" & sfx)
            Assert.Empty(dlg.Texts)
        End Using
        '另一台电脑在确认框等待时以本单将取的送货单号（今天的前缀，最大流水号加一）记下了它的订单
        Dim prefix As String = Now.ToString("yyMM") & Now.Day
        Dim taken As Action = Sub()
                                  Dim last As Object = fx.Query("select max(cast(SendNo as int)) from SendCheck where SendNo like @p0", prefix & "%").Rows(0)(0)
                                  ' The next number is the highest SendNo with this prefix, with
                                  ' the prefix stripped, plus one, formatted as three digits; it
                                  ' is "001" when there is none. For example, a highest serial of
                                  ' 012 gives prefix&"013".
                                  Dim no As String = prefix & If(IsDBNull(last), "001", (CInt(CStr(last).Substring(prefix.Length)) + 1).ToString("000"))
                                  Dim other As Integer = fx.Id("insert into SendCheck (SendNo,SendDate,SendPerson,CheckPerson,CheckState) values (@p0,getdate(),'另一台','',1)", no)
                                  fx.Query("insert into SendCheckDetail (SCID,MID,Money,CMoney,IsDiscount) values (@p0,@p1,100,100,0)", other, mid2)
                              End Sub
        '送货单 is disabled by the designer, so its click is raised
        Dim texts As List(Of String) = Answer(taken, Sub() Raise(f.cmdPrintTable, "OnClick", EventArgs.Empty))
        f.Close()
        ' First comes the question, answered Yes after taken has run. Then comes the
        ' duplicate-number error. Any later texts are ignored.
        Assert.Equal({"当前订单已经存在于发货结算表，是否再次记录，这样会删除掉上次的信息。", "生成送货单号重复！"}, texts.Take(2).ToArray())
        ' SN1 must still belong only to the original settlement record; the failed note must not
        ' have deleted or moved it.
        Assert.Equal({scid}, fx.Query("select SCID from SendCheckDetail where MID=@p0", mid).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToArray())
    End Sub
End Class
