Partial Public Class ReportSearchTests
#Region "质检查询 frmNewCheckQCGather：单号列表与出厂报告"
    <Fact>
    Public Sub QCGather_EnterOnAnEmptyOrderBox_ClearsTheSelectionQuietlyAndTheNextOrderStillLoads()
        ' Two orders of the same product, checked on different steps: QE1 on tooth 11, QE2 on
        ' tooth 21.
        QCCheck(NewOrder("QE1", "质检医院", Today, "清选冠" & sfx, 100, 11), "工序一" & sfx, Now, 1)
        QCCheck(NewOrder("QE2", "质检医院", Today, "清选冠" & sfx, 100, 21), "工序二" & sfx, Now, 1)
        Dim f As frmNewCheckQCGather = OpenQCGather()
        f.cboKind.SelectedIndex = 0
        Using dlg As New Dialogs()
            ' The middle entry is empty. It must clear the selection without a message, and QE2
            ' must still load after it.
            For Each fno As String In {"QE1" & sfx, "", "QE2" & sfx}
                UiHelpers.Enter(f.NumTextBox, fno)
            Next
            Assert.Empty(dlg.Texts)
        End Using
        ' Only QE2's step is listed, so nothing of QE1 remains.
        Assert.Equal({"工序二" & sfx}, f.dgwSet.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("工序名称").Value)).ToArray())
        f.FnoListBox.Items.Clear()
        f.Close()
    End Sub

    <Fact>
    Public Sub QCGather_PrintOfAnOrderWithTwoUnnamedStandardProducts_NamesBothToothKinds()
        Dim proc As String = "出厂" & sfx, crown As String = "报告冠" & sfx, bridge As String = "报告桥" & sfx
        Dim kid As Integer = fx.Id("insert into StanderKind (Name) values (@p0)", "报告大类" & sfx)
        For Each product As String In {crown, bridge}
            Dim pid As Integer = fx.Id("insert into Product (Name,Kind,Price,IsInvalid) values (@p0,'报告种类',100,0)", product)
            ' Both standard products have an empty Name, so the report can only name the order's
            ' tooth kinds.
            fx.Query("insert into StanderProduct (KindID,ProductID,Name) values (@p0,@p1,'')", kid, pid)
        Next
        Dim c1 As Integer = fx.Id("insert into StanderKindContent (KindID,Dept,FirstKind,SecKind,Content) values (@p0,@p1,'条款','项目',@p2)", kid, proc, "边缘密合" & sfx)
        Dim mid As Integer = NewOrder("QR1", "质检医院", Today, crown, 100, 11)
        ' The bridge goes on tooth 21, so the order has two tooth kinds.
        fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,21,'A2',100)", mid, bridge)
        QCCheck(mid, proc, Now, 1, {c1, 1})
        ' The DirectOut setting names the check's step while the print runs. Finally removes it
        ' again.
        fx.Query("insert into SystemSet (Kind,Value1) values ('DirectOut',@p0)", proc)
        Try
            Dim f As frmNewCheckQCGather = OpenQCGather()
            f.cboKind.SelectedIndex = 0
            Using dlg As New Dialogs()
                UiHelpers.Enter(f.NumTextBox, "QR1" & sfx)
                f.btnPrint.PerformClick()
                Assert.Empty(dlg.Texts)
            End Using
            ' The preview is found by its type name, and its Document's Text is read by
            ' reflection.
            Dim preview As Form = Application.OpenForms.Cast(Of Form)().Last(Function(w) w.GetType().Name = "PreviewForm")
            Dim doc As Object = preview.GetType().GetProperty("Document").GetValue(preview)
            ' Substring(6) drops the six-character prefix "产品名称: ".
            Dim line As String = CStr(doc.GetType().GetProperty("Text").GetValue(doc)).Split({vbCrLf, vbLf}, StringSplitOptions.None).First(Function(l) l.StartsWith("产品名称: ", StringComparison.Ordinal))
            preview.Close()
            f.FnoListBox.Items.Clear()
            ' The forms are closed before the assertion, so a failing check does not leave them
            ' open.
            f.Close()
            ' The names are sorted ordinally, so the order in which the line lists them does not
            ' matter.
            Assert.Equal({crown, bridge}, line.Substring(6).Split(","c).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray())
        Finally
            fx.Query("delete from SystemSet where Kind='DirectOut' and Value1=@p0", proc)
        End Try
    End Sub
#End Region
End Class
