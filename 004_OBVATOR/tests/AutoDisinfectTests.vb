''' <summary>
''' InsertDisnfect, the automatic 入厂消毒 record a new order gets when SystemSet IsAutoQC is on: the department named
''' under SystemSet DisinfectDept (Value1 1: inbound) and one of its staff.
''' </summary>
<Collection("OBVATOR")>
Public Class AutoDisinfectTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub NewOrder_WithOneDisinfectDepartment_GetsItsInboundRecord()
        ' The department, the employee and the EmployProduce link between them make one staff
        ' member of that department. The department's id becomes the PID of the DisinfectDept row,
        ' with Value1 '1'.
        Dim sid As Integer = fx.Id("insert into Dept (Name,Dorder,IsExist,EndDays) values (@p0,1,0,1)", "入厂消毒" & sfx)
        Dim eid As Integer = fx.Id("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,@p2,'在职')", "XZ" & sfx, "消毒员" & sfx, "消毒部" & sfx)
        fx.Query("insert into EmployProduce (EID,PID) values (@p0,@p1)", eid, sid)
        fx.Query("insert into SystemSet (Kind,Value1,PID) values ('DisinfectDept','1',@p0)", sid)
        fx.Query("insert into SystemSet (Kind,Value2) values ('IsAutoQC','1')")
        ' The SystemSet rows added above are deleted in Finally, so other tests in the collection
        ' do not run with automatic disinfection switched on, even after a failed assert.
        Try
            Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,AcceptDate,Finished,IsCancel) values (@p0,'消毒医院',getdate(),0,0)", "XZ1" & sfx)
            Using dlg As New Dialogs()
                ' The Dialogs scope gets no answers, and its Texts must stay empty, so the call
                ' has to finish without showing any message.
                InsertDisnfect(mid, 0)
                Assert.Empty(dlg.Texts)
            End Using
            Dim dt As DataTable = fx.Query("select Dept,EName,OperateKind from Disinfect where MID=@p0", mid)
            ' Every column of every row is flattened into strings. The result must be exactly one
            ' row: the department name, the employee's OtherName (not Name) and OperateKind 0.
            Assert.Equal({"入厂消毒" & sfx, "消毒员" & sfx, "0"}, dt.Rows.Cast(Of DataRow)().SelectMany(Function(r) r.ItemArray.Select(Function(v) Convert.ToString(v))).ToArray())
        Finally
            fx.Query("delete from SystemSet where (Kind='DisinfectDept' and PID=@p0) or Kind='IsAutoQC'", sid)
        End Try
    End Sub
End Class
