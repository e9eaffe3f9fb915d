''' <summary>
''' AutoGetBillNo, the number the warehouse issue (领料审批 出库) gives a new sale: CK, the server's date (yyMMdd) and a
''' three-digit sequence after the day's latest bill.
''' </summary>
<Collection("OBVATOR")>
Public Class BillNumberTests
    Private ReadOnly fx As ObvatorFixture

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub NextNumber_WhenTheFirstCandidateIsTaken_IsThePrefixAndTheNextFreeSequence()
        Dim day As String = "CK" & CDate(fx.Query("select getdate()").Rows(0)(0)).ToString("yyMMdd")
        fx.Query("insert into Sale (BillNo) values (@p0)", day & "902")
        fx.Query("insert into Sale (BillNo) values (@p0)", day & "901")      'the latest bill; its next number 902 is taken
        Try
            Dim id As Integer
            Using dlg As New Dialogs()
                Assert.Equal(day & "904", AutoGetBillNo(id, 1, False))
                Assert.Empty(dlg.Texts)
            End Using
            Assert.Equal(day & "904", CStr(fx.Query("select BillNo from Sale where ID=@p0", id).Rows(0)(0)))
        Finally
            fx.Query("delete from Sale where BillNo like @p0", day & "9%")
        End Try
    End Sub
End Class
