Imports System.Reflection

''' <summary>Every menu item and toolbar button of the main window opens its form.</summary>
<Collection("OBVATOR")>
Public Class MainMenuTests
    Private ReadOnly fx As ObvatorFixture

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>Items that open a modal dialog, a web page or nothing (mnuPJSet, hidden), exit, or (tsmiAuditing) open only
    ''' when the hospital interface answers.</summary>
    Private Shared ReadOnly NotMdi As String() = {"mnuClose", "mnuLock", "mnuLog", "mnuAbout", "mnuPassWord", "mnuReg", "MenuItem4",
        "MenuItem7", "mnuBackUp", "mnuRestore", "mnuHelp", "mnuWebSite", "mnuPJSet", "tsmiAuditing"}
    ''' <summary>Items that open two windows: 内/外返's outer half (frmBackReason) and inner half (frmReProS).</summary>
    Private Shared ReadOnly TwoHalves As String() = {"mnuInterOuterRedoSearch", "mnuInterOuterRedoDetailSearch"}

    <Fact>
    Public Sub EveryMenuItem_OpensOneChildForm_ASecondClickBringsItForward()
        Dim main As frmMain = fx.Main
        Dim failed As New List(Of String)
        ' Menu items are found through the form's private instance fields of type MenuItem.
        ' WithEvents fields carry a leading underscore, which is trimmed off below.
        For Each fld As FieldInfo In GetType(frmMain).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(MenuItem))
            Dim item As MenuItem = fld.GetValue(main)
            Dim name As String = fld.Name.TrimStart("_"c)
            ' Submenu parents, separators and the NotMdi items are skipped.
            If item.MenuItems.Count > 0 OrElse item.Text = "-" OrElse NotMdi.Contains(name) Then Continue For
            Using New Dialogs()
                item.PerformClick()
                Application.DoEvents()
                ' The count is taken after the first click. A second click must leave it
                ' unchanged, because it only brings the window forward.
                Dim opened As Integer = main.MdiChildren.Length
                item.PerformClick()
                Application.DoEvents()
                Dim expected As Integer = If(TwoHalves.Contains(name), 2, 1)
                ' Failures are recorded as "name:first,second" so that a single run lists every
                ' item that went wrong.
                If opened <> expected OrElse main.MdiChildren.Length <> expected Then failed.Add(name & ":" & opened & "," & main.MdiChildren.Length)
                ' All children are closed before the next item, so each count starts from zero.
                CloseChildren()
            End Using
        Next
        Assert.Empty(failed)
    End Sub

    <Fact>
    Public Sub ToolbarButton_OpensTheFormOfItsMenuItem()
        Using New Dialogs()
            ' ToolBar.OnButtonClick is protected, so it is invoked by reflection to act as a click
            ' on the 订单统计 button.
            GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(fx.Main.tlbMain, {New ToolBarButtonClickEventArgs(fx.Main.tlbSPro)})
            Application.DoEvents()
            Assert.IsType(Of frmSPro)(fx.Main.MdiChildren.Single())
            CloseChildren()
        End Using
    End Sub

    <Fact>
    Public Sub InComeAnl_ClosedAndChosenAgain_OpensANewWindow()
        Using New Dialogs()
            fx.Main.mnuInComeAnl.PerformClick()
            Application.DoEvents()
            Dim first As Form = fx.Main.MdiChildren.Single()
            CloseChildren()
            fx.Main.mnuInComeAnl.PerformClick()
            Application.DoEvents()
            Dim second As Form = fx.Main.MdiChildren.Single()
            ' A new, visible instance is expected, not the closed window brought back.
            Assert.True(second IsNot first AndAlso second.Visible)
            CloseChildren()
        End Using
    End Sub

    Private Sub CloseChildren()
        For Each frm As Form In fx.Main.MdiChildren
            frm.Close()
        Next
        ' DoEvents lets the closes complete before MdiChildren is counted again.
        Application.DoEvents()
    End Sub
End Class
