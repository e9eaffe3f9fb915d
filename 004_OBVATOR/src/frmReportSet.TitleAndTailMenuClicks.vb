' Routes clicks from a set of menu items to one shared routine, DisplayOrHide, passing the clicked
' item itself and a group number. Handlers in the first block pass 0 and the TSML-prefixed block
' passes 1, so DisplayOrHide learns both which entry was chosen and which of two groups it belongs
' to. Every handler has the same shape: make the call, catch any exception and show its message in
' a message box, so a failure inside DisplayOrHide never escapes the click event. None of these
' subs carries a Handles clause, so each runs only once it has been subscribed to an event with
' AddHandler.
Imports System.Data.SqlClient
Partial Public Class frmReportSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents, so a Handles clause anywhere in this partial class can bind to the
    ''' label's events.
    ''' </summary>
    Private WithEvents LabelAll As System.Windows.Forms.Label

    ''' <summary>
    ''' Group 0 handler. The sender argument is ignored; the item to act on is named explicitly, so
    ''' each handler is tied to exactly one menu item regardless of what raised the event.
    ''' </summary>
    Private Sub TSMCompanyName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The menu item object is passed, not its text or state, so DisplayOrHide can read and
            ' change the item directly; the 0 selects the first group.
            DisplayOrHide(TSMCompanyName, 0)
        Catch ex As Exception
            ' Only the exception message is shown and then the handler returns normally, so the
            ' click is simply abandoned and the form stays usable; no partial change made before
            ' the throw is rolled back here.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMCompanyAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMCompanyAddress, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMCompanyWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMCompanyWeb, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMCompanyTelephone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMCompanyTelephone, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMCompanyFax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMCompanyFax, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMCompanyPropaganda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMCompanyPropaganda, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the company entries above: one item, group 0, errors reported by message
    ''' box.
    ''' </summary>
    Private Sub TSMHName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMHName, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMDName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMDName, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMPName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMPName, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMArea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMArea, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The handler name and the item it forwards differ: this sub passes TSMSalesman, so renaming
    ''' either the handler or the item must keep this pairing intact.
    ''' </summary>
    Private Sub TSMSendMan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMSalesman, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' TSMPrintTime and TSMPrintTimes below are separate items with separate handlers; confusing
    ''' the two would toggle the wrong entry.
    ''' </summary>
    Private Sub TSMPrintTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMPrintTime, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMPrintTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMPrintTimes, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub TSMOperator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMOperator, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMCompanyRegisterLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMCompanyRegisterLicense, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This handler lacks the TSM prefix that its siblings use, yet it still forwards
    ''' TSMCompanyMedicalRegisterNum with group 0; search by the item name, not the handler name,
    ''' when wiring or renaming it.
    ''' </summary>
    Private Sub CompanyMedicalRegisterNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMCompanyMedicalRegisterNum, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMCompanyAllowLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMCompanyAllowLicense, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMCompanyPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMCompanyPicture, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' The extra blank line before End Sub has no effect; behaviour matches every other group 0
    ''' handler.
    ''' </summary>
    Private Sub TSMPageNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMPageNo, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub TSMTotalPages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMTotalPages, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The three reserve items A, B and C each get their own handler and are passed individually,
    ''' so DisplayOrHide treats them like any named field in group 0.
    ''' </summary>
    Private Sub TSMReserveA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMReserveA, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMReserveB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMReserveB, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMReserveC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMReserveC, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMSendNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMSendNo, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The handler is spelled TSMCPayKind while the item it forwards is TSMPayKind; keep both names
    ''' in mind when connecting events.
    ''' </summary>
    Private Sub TSMCPayKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMPayKind, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Start of group 1. Each handler here mirrors a group 0 handler above, using the L-prefixed
    ''' twin of the same item and passing 1 instead of 0.
    ''' </summary>
    Private Sub TSMLCompanyName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The 1 is the only difference from the matching group 0 call, so passing the wrong
            ' number would send an item to the other group's handling inside DisplayOrHide.
            DisplayOrHide(TSMLCompanyName, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLCompanyAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLCompanyAddress, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLCompanyWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLCompanyWeb, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLCompanyTelephone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLCompanyTelephone, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLCompanyFax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLCompanyFax, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLCompanyPropaganda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLCompanyPropaganda, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLHName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLHName, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLDName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLDName, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLPName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLPName, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLArea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLArea, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Like its group 0 counterpart, the SendMan handler forwards the Salesman item, here
    ''' TSMLSalesman.
    ''' </summary>
    Private Sub TSMLSendMan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLSalesman, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' TSMLPrintTime and TSMLPrintTimes are distinct group 1 items, matching the pair in group 0.
    ''' </summary>
    Private Sub TSMLPrintTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLPrintTime, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLPrintTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLPrintTimes, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSMLOperator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLOperator, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Group 1 has no twins for the reserve, page, send number, pay kind, allow-license or picture
    ''' entries, so only the items with handlers shown here reach DisplayOrHide with group 1.
    ''' </summary>
    Private Sub TSMLCompanyRegisterLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DisplayOrHide(TSMLCompanyRegisterLicense, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Last group 1 handler; unlike its group 0 twin it keeps the TSML prefix, and it forwards
    ''' TSMLCompanyMedicalRegisterNum.
    ''' </summary>
    Private Sub TSMLCompanyMedicalRegisterNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' As in every handler, an exception from this call ends up only in a message box and
            ' is not rethrown to the caller.
            DisplayOrHide(TSMLCompanyMedicalRegisterNum, 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
