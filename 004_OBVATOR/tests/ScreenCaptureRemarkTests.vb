''' <summary>
''' The screen capture (frmPrintScreen), made and shown modally as the main window's hot key does: an area selected
''' with the mouse and saved for an order number goes into the database, and with 自动备注 on (AutoRemark 6) the
''' order's remark gets 有照片 also when it had no remark at all.
''' </summary>
<Collection("OBVATOR")>
Public Class ScreenCaptureRemarkTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub Capture_OrderWithoutRemark_GetsThePhotoNote()
        Dim fno As String = "SC1" & sfx
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,DeliverDate,Finished,IsCancel) values (@p0,'截图医院','医生','患者',getdate(),getdate(),0,0)", fno)
        Dim setID As Integer = fx.Id("insert into SystemSet (Kind,Value1) values ('AutoRemark','6')")
        Try
            Dim frm As New frmPrintScreen
            Using dlg As New Dialogs()
                OnModal(Of frmPrintScreen)(Sub(f)
                                               Raise(f, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 100, 100, 0))
                                               Raise(f, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 300, 250, 0))
                                               Raise(f, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 300, 250, 0))
                                               f.txtFactureNo.Text = fno
                                               f.btnOK.PerformClick()
                                               f.btnOK.PerformClick()
                                           End Sub, Sub() frm.ShowDialog())
                Assert.Empty(dlg.Texts)
            End Using
            frm.Dispose()
        Finally
            fx.Query("delete from SystemSet where ID=@p0", setID)
        End Try
        Assert.Equal(1, fx.Query("select ID from MPicture where MID=@p0", mid).Rows.Count)
        Assert.Equal("有照片", fx.Query("select Remark from Mechanic where ID=@p0", mid).Rows(0)(0) & "")
    End Sub
End Class
