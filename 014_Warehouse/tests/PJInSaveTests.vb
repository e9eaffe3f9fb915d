Imports Warehouse

' The pre-receipt's save: a barcode already in stock is refused with its message; a line at price 0 is saved.
Public Class PJInSaveTests
    Inherits WarehouseTest

    Private ReadOnly frm As frmPJIn

    ''' <summary>
    ''' Runs before each test. Barcode TM001 is already on a stocked batch, and the item is selected
    ''' inside Run so any message box the selection shows is answered.
    ''' </summary>
    Public Sub New()
        Insert("insert into Warehouse (Name) values ('主仓库')")
        Dim pj As Integer = Insert("insert into PJ (Name,Type,Unit) values ('纱布','10cm','包')")
        Insert("insert into BDetail (PJID,Barcode,CurrentNum) values (@p0,'TM001',1)", pj)
        LogIn()
        frm = Open(Of frmPJIn)(Main.mnuPJIn)
        frm.cboPName.Text = "华美供应"
        frm.txtPriced.Text = "0"
        Run(Sub() frm.cboName.SelectedItem = "纱布")
        frm.txtNum.Text = "10"
    End Sub

    Private Sub AddLineAndSave(ByVal price As String, ByVal barcode As String)
        frm.txtPrice.Text = price
        frm.BarcodeTextBox.Text = barcode
        ' Enter released on the total box adds the line to the receipt before it is saved.
        Raise(frm, "txtDetailTotal_KeyUp", frm.txtDetailTotal, Enter)
        Raise(frm, "btnpreSave_Click", Nothing, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub BarcodeAlreadyInStockIsRefusedWithItsMessage()
        AddLineAndSave("2.5", "TM001")
        Assert.Equal({"条形码【TM001】重复，请重新添加！"}, Messages)
        ' The refusal comes before anything is written, so no pre-receipt header exists.
        Assert.Equal(0, CInt(Scalar("select count(*) from prepareBuy")))
    End Sub

    <Fact>
    Public Sub LineAtPriceZeroIsSaved()
        AddLineAndSave("0", "")
        Assert.Equal({"预入库成功"}, Messages)
        ' A zero price saves the line with a null Sub.
        Assert.Equal(1, CInt(Scalar("select count(*) from prepareBDetail where Num=10 and Price=0 and Sub is null")))
    End Sub
End Class
