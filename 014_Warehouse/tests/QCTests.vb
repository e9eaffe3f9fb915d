Imports Warehouse

''' <summary>
''' Saves a quality-check sheet, and refuses one whose passed count exceeds the inspected count.
''' </summary>
Public Class QCTests
    Inherits WarehouseTest

    Private ReadOnly whid, pjid As Integer

    Public Sub New()
        whid = Insert("insert into Warehouse (Name) values ('主仓库')")
        ' The supplier's own contact, not the extra one in BLinkman, is expected in the linkman
        ' box.
        Dim pid As Integer = Insert("insert into Provide (Name,Person,Tel,Phone,Address) values ('华美供应','李经理','0571-1','139','杭州')")
        Insert("insert into BLinkman (PID,Person,Tel) values (@p0,'赵会计','0571-2')", pid)
        pjid = Insert("insert into PJ (Name,Type,Unit,Symbol) values ('树脂牙','A2','盒','SZ01')")
        Insert("insert into Unit (PJID,Unit,Formula) values (@p0,'盒',1)", pjid)
        ' This setting gives the item its one inspection item, which mnuQCConte_Click loads into
        ' the content grid.
        Insert("insert into SystemSet (Kind,Value1,Value2) values ('QCContent','树脂牙','外观')")
        LogIn()
    End Sub

    ' The sheet of one supplier: an item picked in the item window, its purchase and inspection lines, the inspection
    ' item of the settings, the counts and the result.
    Private Function FillSheet(ByVal passed As String) As FrmQC
        ' Cells are filled by column position, so reordering the grids' columns would put values
        ' into the wrong fields. Both counts are 10, and only the passed count varies.
        Dim qc As FrmQC = Open(Of FrmQC)(Main.mnuQC)
        qc.cboPName.SelectedItem = "华美供应"
        qc.txtWareHouse.Text = "主仓库"
        Raise(qc, "AddBuyInDetailButton_Click", Nothing, EventArgs.Empty)
        ' The item picker must be an owned form of the sheet, and there must be exactly one.
        Dim pick As frmInPutQCInfo = qc.OwnedForms.OfType(Of frmInPutQCInfo)().Single()
        pick.dgvPJ.Rows(0).Selected = True
        pick.cmdAdd.PerformClick()
        With qc.dgwBuyInDetail.Rows(0)
            .Cells(4).Value = "5" : .Cells(5).Value = "10" : .Cells(6).Value = "齿科厂" : .Cells(8).Value = "P01" : .Cells(10).Value = "2024-01-01"
        End With
        With qc.dgwPJ.Rows(0)
            .Cells(3).Value = "5" : .Cells(4).Value = "齿科厂" : .Cells(5).Value = "P01" : .Cells(6).Value = "10"
        End With
        Raise(qc, "mnuQCConte_Click", Nothing, EventArgs.Empty)
        qc.dgwQCContent.Rows(0).Cells(2).Value = "无破损"
        ' The tick marks the item as passed, which is saved as IsOK 1.
        qc.dgwQCContent.Rows(0).Cells(3).Value = "√"
        qc.BuyInAmountTextBox.Text = "10"
        qc.QCSumAmountTextBox.Text = "10"
        qc.PQCCountTextBox.Text = passed
        qc.OKRadioButton.Checked = True
        Return qc
    End Function

    <Fact>
    Public Sub QCSheetIsSaved()
        Dim qc As FrmQC = FillSheet("9")
        Assert.Equal("李经理", qc.cboLinkman.Text)
        Dim number As String = qc.txtAppNum.Text
        ' On an empty table the sheet number is eight digits followed by the sequence 001. After a
        ' save, the next number keeps those eight digits and ends in 002.
        Assert.Matches("^\d{8}001$", number)
        Raise(qc, "cmdSave_Click", Nothing, EventArgs.Empty)

        Assert.Equal({"您确定质检信息无误并保存质检单【" & number & "】吗？", "保存成功"}, Messages)
        Dim id As Integer = CInt(Scalar("select ID from QualityCheck where QCNumber=@p0 and ProviderName='华美供应' and PassAmount=9 and WHID=@p1 and IsInHouse=0 and QCWareName='树脂牙'", number, whid))
        Assert.Equal(10D, CDec(Scalar("select Amount from QCBuyInDetail where QCNumber=@p0 and PJID=@p1 and PostilNumber='P01'", number, pjid)))
        ' The inspected quantity is expected to be saved with a unit id set.
        Assert.Equal(10D, CDec(Scalar("select QCAmount from QualityCheckDetail where QCID=@p0 and PJID=@p1 and PiNumber='P01' and UnitID is not null", id, pjid)))
        Assert.Equal(1, CInt(Scalar("select IsOK from QualityCheckContent where QCID=@p0 and QCContent='外观' and MQResult='无破损'", id)))
        Assert.Equal(number.Substring(0, 8) & "002", qc.txtAppNum.Text)
    End Sub

    <Fact>
    Public Sub MorePassedThanInspectedIsRefused()
        Dim qc As FrmQC = FillSheet("11")
        Raise(qc, "cmdSave_Click", Nothing, EventArgs.Empty)
        ' 11 passed out of 10 inspected is refused before any sheet row is written.
        Assert.Equal({"合格数量不能大于质检数量！"}, Messages)
        Assert.Equal(0, CInt(Scalar("select count(*) from QualityCheck")))
    End Sub
End Class
