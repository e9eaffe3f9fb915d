''' <summary>
''' 质检发货 (frmFinished): an order scanned for final QC, opened from its menu item and driven through its controls, then
''' read back from the database.
''' </summary>
<Collection("OBVATOR")>
Public Class FinalQCTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub Finished_AnOrderWithNoFinishedValue_PassesQC()
        ' The Name of this employee is what gets typed into txtENo as the inspector.
        fx.Query("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,'质检部','在职')", "QN" & sfx, "质检员" & sfx)
        ' Finished is NULL here, which is the case under test; the assertion below expects it to
        ' become 1.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,NeedSend,TryState,IsCancel,Sub) " &
                                   "values (@p0,@p1,'医生','患者',getdate(),dateadd(dd,3,getdate()),NULL,0,0,0,100)", "QN1" & sfx, "质检医院" & sfx)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,'烤瓷冠',11,'A2',100)", mid)
        fx.Main.mnuFinished.PerformClick()
        Dim f As frmFinished = g_frmFinished
        ' Index 0 puts the window in QC (质检) mode.
        f.cboFrmKind.SelectedIndex = 0                  '质检
        Using dlg As New Dialogs()
            ' The employee number is entered first, then the order number. No message box may
            ' appear.
            ProductionTests.Enter(f.txtENo, "QN" & sfx)
            ProductionTests.Enter(f.txtFNo, "QN1" & sfx)
            Assert.Empty(dlg.Texts)
        End Using
        ' The scan is only accepted if Finished reads back as exactly 1.
        Assert.Equal(1, CInt(fx.Query("select Finished from Mechanic where ID=@p0", mid).Rows(0)(0)))
        f.Close()
    End Sub
End Class
