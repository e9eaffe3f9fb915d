''' <summary>外返录入 (frmBackReDoInfo, opened for a returned order): the items chosen for rework, saved and read back.</summary>
<Collection("OBVATOR")>
Public Class BackReDoInfoTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>The form as 返工到 opens it for the order.</summary>
    Private Shared Function Open(ByVal mid As Integer) As frmBackReDoInfo
        ' intMID is set in the initializer, before Show loads the form.
        Dim f As New frmBackReDoInfo With {.intMID = mid}
        f.Show()
        Return f
    End Function

    ''' <summary>The rework grid's items as "product position".</summary>
    Private Shared Function Items(ByVal f As frmBackReDoInfo) As String()
        ' Rows - 2 leaves out header row 0 and the grid's last row. With two items Rows is 4 and
        ' rows 1 to 2 are read. Columns 1 and 2 give, for example, "返工冠ab12cd 11".
        Return Enumerable.Range(1, f.msgReDoDetail.Rows - 2).Select(Function(i) f.msgReDoDetail.get_TextMatrix(i, 1) & " " & f.msgReDoDetail.get_TextMatrix(i, 2)).ToArray()
    End Function

    Private Shared Sub Save(ByVal f As frmBackReDoInfo)
        Using dlg As New Dialogs("OK")
            f.cmdSave.PerformClick()
            ' Each save must show exactly one message, 保存成功, which is answered with OK.
            Assert.Equal({"保存成功"}, dlg.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Save_ItemTakenOffTheRework_StaysOffWhenReopened()
        '返回的订单：11 号位上一个冠一个桩
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,Finished,NeedSend,TryState,IsCancel) values (@p0,'医院','医生','患者',@p1,4,0,0,0)", "BR1" & sfx, Today)
        For Each product As String In {"返工冠", "返工桩"}
            fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color) values (@p0,@p1,'11','A2')", mid, product & sfx)
        Next
        Dim f As frmBackReDoInfo = Open(mid)
        ' cmdAddAll puts both of the order's MDetail items on the rework grid before the first
        ' save.
        f.cmdAddAll.PerformClick()
        Save(f)
        f.Close()
        f = Open(mid)
        ' Sorted, because only the set of items is checked, not their order in the grid.
        Assert.Equal({"返工冠" & sfx & " 11", "返工桩" & sfx & " 11"}, Items(f).OrderBy(Function(s) s).ToArray())
        '桩不再返工
        f.msgReDoDetail.Row = Array.IndexOf(Items(f), "返工桩" & sfx & " 11") + 1
        f.cmdDel.PerformClick()
        Save(f)
        f.Close()
        f = Open(mid)
        ' After the second save and a reopen, only the crown is left on the grid.
        Assert.Equal({"返工冠" & sfx & " 11"}, Items(f))
        f.Close()
        ' In the database, only the crown's MDetail row carries Remark '返工' after the post is
        ' taken off.
        Assert.Equal({"返工冠" & sfx}, fx.Query("select ToothKind from MDetail where MID=@p0 and Remark='返工'", mid).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub Save_ReasonTypedAndEntered_IsStored()
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,Finished,NeedSend,TryState,IsCancel) values (@p0,'医院','医生','患者',@p1,4,0,0,0)", "BR2" & sfx, Today)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color) values (@p0,@p1,'11','A2')", mid, "返工冠" & sfx)
        Dim f As frmBackReDoInfo = Open(mid)
        f.cmdAddAll.PerformClick()
        Enter(f.txtReason, "咬合高" & sfx)
        Save(f)
        f.Close()
        ' The typed reason must be stored as exactly one MReason row for the order.
        Assert.Equal({"咬合高" & sfx}, fx.Query("select Reason from MReason where MID=@p0", mid).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub
End Class
