Imports Warehouse

' Equipment lent out to one person, then to another, is listed once with its current holder.
Public Class KeeperWarningHolderTests
    Inherits WarehouseTest

    ''' <summary>
    ''' Each equipment gets two loans to two new employees, the second inserted last. The view must
    ''' therefore pick one holder rather than list a row per loan.
    ''' </summary>
    Private Sub LentTwice(ByVal barcode As String, ByVal nextKeep As Object)
        Dim pj As Integer = Insert("insert into PJ (Name,Type) values ('消毒柜','XD-1')")
        Dim bd As Integer = Insert("insert into BDetail (PJID,Barcode,CurrentNum) values (@p0,@p1,1)", pj, barcode)
        Dim ed As Integer = Insert("insert into EquipDetail (BDetailID,PJID,BarCode,IsUse,State) values (@p0,@p1,@p2,1,0)", bd, pj, barcode)
        For Each holder As String In {"李四", "张三"}
            Dim eid As Integer = Insert("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p0,'技工部','在职')", holder)
            ' The inner Insert runs first, and its new identity becomes the loan detail's
            ' IORecordID.
            Insert("insert into EquipIODetail (EquipID,IORecordID) values (@p0,@p1)", ed, Insert("insert into EquipIORecord (EID) values (@p0)", eid))
        Next
        If nextKeep Is Nothing Then Return
        Dim kp As Integer = Insert("insert into EquipKeeperPlan (EID,State) values (1,1)")
        Insert("insert into EquipKPDetail (EquipID,KPID,NextKPDate) values (@p0,@p1,@p2)", ed, kp, nextKeep)
    End Sub

    Private Shared Function Holders(ByVal dgv As DataGridView) As String()
        ' Each row becomes "barcode:holder", so one comparison checks both the single row and the
        ' holder's name.
        Return dgv.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("设备条码").Value & ":" & r.Cells("负责人").Value)).ToArray()
    End Function

    <Fact>
    Public Sub LentEquipmentShowsOnceWithItsCurrentHolder()
        LentTwice("EQ-DUE", Today.AddDays(3))
        LentTwice("EQ-LATE", Today.AddDays(-5))
        LentTwice("EQ-NOPLAN", Nothing)
        LogIn()
        Dim kw As frmKeeperWarning = Open(Of frmKeeperWarning)(Main.mnuKeeperWarning)
        ' The expected holder is the second loan's employee, in each of the three views.
        Assert.Equal({"EQ-DUE:张三"}, Holders(kw.Dgv_Result))
        kw.RbtUnKeeper.Checked = True
        Assert.Equal({"EQ-LATE:张三"}, Holders(kw.Dgv_Result))
        kw.RbtHasNoPlan.Checked = True
        Assert.Equal({"EQ-NOPLAN:张三"}, Holders(kw.Dgv_Result))
    End Sub
End Class
