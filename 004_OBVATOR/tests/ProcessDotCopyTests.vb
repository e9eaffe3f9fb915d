''' <summary>
''' 工序点数 (frmProcessAndDot), opened from the main window's menu: a step's product points copied to another step
''' through 复制 and its step dialog (frmCopyDot) keep their standard in the copy.
''' </summary>
<Collection("OBVATOR")>
Public Class ProcessDotCopyTests
    Private ReadOnly fx As ObvatorFixture
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>A step of the group that makes the product; returns its ID.</summary>
    Private Function StepOf(ByVal group As Integer, ByVal name As String, ByVal product As String) As Integer
        ' Each step is a Dept row. It is linked to the group through NewDeptProcedure and to the
        ' product through DProduct.
        Dim did As Integer = fx.Id("insert into Dept (Name,Dorder,IsExist,IsModle) values (@p0,1,0,0)", name & sfx)
        fx.Query("insert into NewDeptProcedure (NewDID,PID,NDName) values (@p0,@p1,@p2)", group, did, "点数组" & sfx)
        fx.Query("insert into DProduct (DID,PName) values (@p0,@p1)", did, product)
        Return did
    End Function

    ''' <summary>
    ''' Depth-first search for the first node whose Tag equals the ID. Untagged nodes are skipped,
    ''' and Nothing is returned when none matches.
    ''' </summary>
    Private Shared Function NodeTagged(ByVal nodes As TreeNodeCollection, ByVal tag As Integer) As TreeNode
        For Each n As TreeNode In nodes
            If n.Tag IsNot Nothing AndAlso CInt(n.Tag) = tag Then Return n
            Dim found As TreeNode = NodeTagged(n.Nodes, tag)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub CopyDot_FrontBackStandardToAStepWithoutPoints_KeepsTheStandard()
        Dim product As String = "点数冠" & sfx
        Dim pid As Integer = fx.Id("insert into Product (Name,Kind,IsInvalid) values (@p0,'点数类',0)", product)
        Dim group As Integer = fx.Id("insert into NewDept (DName,IsExist) values (@p0,0)", "点数组" & sfx)
        ' Two steps of the same group making the same product. Only the source gets point values
        ' below.
        Dim source As Integer = StepOf(group, "车瓷", product), target As Integer = StepOf(group, "上瓷", product)
        ' The source has front and back points 3 and 5 with Standard 1; Dot, BasicDot and LostDot
        ' are -1. The target has no row yet.
        fx.Query("insert into processproductdot (PID,ProductID,Dot,FDot,BDot,BasicDot,LostDot,Standard) values (@p0,@p1,-1,3,5,-1,-1,1)", source, pid)

        fx.Main.mnuProcessAndDot.PerformClick()
        Dim f As frmProcessAndDot = g_frmProcessAndDot
        f.tvProcess.SelectedNode = NodeTagged(f.tvProcess.Nodes, source)
        ' Selecting the source node lists its product points. Standard 1 is shown as 前/后牙.
        Assert.Equal("前/后牙", f.dgwProductAndDot.Rows(0).Cells("点数标准").Value)
        Using dlg As New Dialogs("OK", "OK")
            ' OnModal runs the callback on frmCopyDot once btnCopy opens it. The callback ticks
            ' the target step and saves, and the two OK answers cover the messages.
            OnModal(Of frmCopyDot)(Sub(c)
                                       NodeTagged(c.tvDetail.Nodes, target).Checked = True
                                       c.btnSave.PerformClick()
                                   End Sub, AddressOf f.btnCopy.PerformClick)
            f.Close()
        End Using
        Dim dt As DataTable = fx.Query("select Standard,FDot,BDot from processproductdot where PID=@p0 and ProductID=@p1", target, pid)
        ' Exactly one target row, keeping Standard 1 with FDot 3 and BDot 5 from the source.
        Assert.Equal({"1 3 5"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & CDec(r(1)).ToString("0") & " " & CDec(r(2)).ToString("0")).ToArray())
    End Sub
End Class
