Imports System.Drawing
Imports System.Drawing.Printing

''' <summary>
''' The production card (PrintDefCardF): what a card page handler (frmSPro's, frmFinished's) draws, in the plain layout
''' (the card format it read beforehand has no rows) or in the format of the order's product, here on a bitmap as the
''' printer would get it.
''' </summary>
<Collection("OBVATOR")>
Public Class PrintDefCardTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Another factory date and another tooth: the receiving date's row and the product names' row look the same, so the
    ''' factory date and the denture count each stand on a row of their own.
    ''' </summary>
    <Fact>
    Public Sub PlainLayout_FactoryDateAndCount_DoNotOverprintTheReceivingDateAndProducts()
        Dim strCard As String = "h7卡" & sfx, strProduct As String = "h7冠" & sfx
        fx.Query("insert into PrintSetting (Kind,Content,Cap,Font,FontSize,Bold,IsWhole,x,y) values (@p0,'ProPos','','宋体',8,0,1,200,10)", strCard)
        fx.Query("insert into Product (Name,Kind,Price,IsInvalid) values (@p0,'卡片类',100,0)", strProduct)
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,SendTime) values (@p0,'h7诊所','h7医生','h7患者','2026-03-02','2026-03-09')", "H7C" & sfx)
        fx.Query("insert into MDetail (MID,ToothKind,TPosition) values (@p0,@p1,11)", mid, strProduct)
        Try
            Dim first As Bitmap = CardPage(New ArrayList({mid}), strCard)
            fx.Query("update Mechanic set SendTime='2026-04-17' where ID=@p0 insert into MDetail (MID,ToothKind,TPosition) values (@p0,@p1,12)", mid, strProduct)
            Dim second As Bitmap = CardPage(New ArrayList({mid}), strCard)
            Dim h As Integer
            Using f As New Font("宋体", 8, FontStyle.Bold)
                h = f.Height
            End Using
            Dim x0 As Integer = 3.94 * DefCard.intCardLeft, y0 As Integer = 3.94 * DefCard.intCardTop
            Dim differs = Function(xFrom As Integer, xTo As Integer, row As Integer) Enumerable.Range(y0 + (5 + h) * row, h).Any(Function(y) Enumerable.Range(xFrom, xTo - xFrom).Any(Function(x) first.GetPixel(x, y) <> second.GetPixel(x, y)))
            Assert.True(differs(x0, 400, 2))                                'the factory date is drawn
            Assert.False(differs(x0 + h * 3 + 100, 400, 1))                 'not over 收模日期
            Assert.False(differs(x0, x0 + h * 3 + 100, 2))                  'nor the count over 产品名称
        Finally
            fx.Query("delete from PrintSetting where Kind=@p0 delete from MDetail where MID=@p1 delete from Mechanic where ID=@p1 delete from Product where Name=@p2", strCard, mid, strProduct)
        End Try
    End Sub

    ''' <summary>
    ''' No card format set on this machine (set.xml) and none chosen: each order's card is printed in the format named for
    ''' its product (CardPrintKind), on the first page and on the next one, whose format is the one already read.
    ''' </summary>
    <Fact>
    Public Sub NoDefaultFormat_EachPagePrintedInTheFormatOfItsProduct()
        Dim strCard As String = "h6卡" & sfx, strProduct As String = "h6冠" & sfx, fnos As String() = {"H6A" & sfx, "H6B" & sfx}
        fx.Query("insert into PrintSetting (Kind,Content,Cap,Font,FontSize,Bold,IsWhole,x,y) values (@p0,'FNO','','宋体',12,0,0,20,10) insert into SystemSet (Kind,Value1,Value2) values ('CardPrintKind',@p0,@p1) insert into Product (Name,Kind,Price,IsInvalid) values (@p1,'卡片类',100,0)", strCard, strProduct)
        Dim mids As New ArrayList
        For Each fno As String In fnos
            mids.Add(fx.Id("insert into Mechanic (FactureNo,HName,DName,PName,AcceptDate,SendTime) values (@p0,'h6诊所','h6医生','h6患者','2026-03-02','2026-03-09')", fno))
            fx.Query("insert into MDetail (MID,ToothKind,TPosition) values (@p0,@p1,11)", mids(mids.Count - 1), strProduct)
        Next
        Dim file As String = IO.Path.Combine(Application.StartupPath, "set.xml"), saved As String = IO.File.ReadAllText(file)
        Try
            Dim xml As New Xml.XmlDocument
            xml.Load(file)
            xml.DocumentElement("InPut")("CardFormat").InnerText = ""
            xml.Save(file)
            Dim pages As Bitmap() = {CardPage(mids, ""), NextPage(mids, "")}
            Dim top As Integer = 3.94 * DefCard.intCardTop
            For i As Integer = 0 To 1
                Using expected As New Bitmap(400, 300), g As Graphics = Graphics.FromImage(expected), font As New Font("宋体", 12)
                    g.Clear(Color.White)
                    g.DrawString(fnos(i), font, Brushes.Black, 20, top + 10)
                    AssertSamePage(expected, pages(i))
                End Using
            Next
        Finally
            IO.File.WriteAllText(file, saved)
            fx.Query("delete from PrintSetting where Kind=@p0 delete from SystemSet where Kind='CardPrintKind' and Value1=@p0 delete from MDetail where ToothKind=@p1 delete from Product where Name=@p1 delete from Mechanic where FactureNo in (@p2,@p3)", strCard, strProduct, fnos(0), fnos(1))
        End Try
    End Sub

    ''' <summary>The first page of the print job of the orders mids in card format strCard (the plain layout where it has no rows).</summary>
    Private Shared Function CardPage(ByVal mids As ArrayList, ByVal strCard As String) As Bitmap
        listCardTempID.Clear()
        g_strDefCardName = ""
        getCardFormat(0, strCard)
        Return NextPage(mids, strCard)
    End Function

    ''' <summary>The next page of the print job of the orders mids, drawn on a 400 x 300 bitmap, with no message shown.</summary>
    Private Shared Function NextPage(ByVal mids As ArrayList, ByVal strCard As String) As Bitmap
        Dim page As New Bitmap(400, 300)
        Using g As Graphics = Graphics.FromImage(page), dlg As New Dialogs()
            g.Clear(Color.White)
            Dim e As New PrintPageEventArgs(g, New Rectangle(0, 0, 400, 300), New Rectangle(0, 0, 400, 300), New PageSettings())
            PrintDefCardF(e, mids, False, "one", 0, "", strCard)
            Assert.Empty(dlg.Texts)
        End Using
        Return page
    End Function
End Class
