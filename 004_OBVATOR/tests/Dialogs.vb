Imports System.Reflection

''' <summary>
''' Answers the modal windows the program shows while a test runs (a timer ticking inside their message loop):
''' a message box gets the next answer given (a button text: "OK", "Yes", "No", "Retry", "Cancel"; "" or none left:
''' Close, which returns Cancel) and its text is kept in Texts; frmReg, the licence window, gets its trial button (试用).
''' Use: Using dlg As New Dialogs("Yes") … call the handler … End Using, then read dlg.Texts.
''' </summary>
Public NotInheritable Class Dialogs
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly answers As Queue(Of String)
    Private WithEvents tmr As New Timer With {.Interval = 100}
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public Sub New(ByVal ParamArray answers() As String)
        Me.answers = New Queue(Of String)(answers)
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f.GetType().FullName = "System.Windows.Forms.MessageBox+MessageBoxForm" Then
                Texts.Add(CStr(f.GetType().GetField("msgbox_text", Flags).GetValue(f)))
                Dim answer As String = If(answers.Count > 0, answers.Dequeue(), "")
                Dim btn As Button = CType(f.GetType().GetField("buttons", Flags).GetValue(f), Button()).FirstOrDefault(Function(b) b IsNot Nothing AndAlso b.Text = answer)
                If btn Is Nothing Then f.Close() Else btn.PerformClick()
            ElseIf TypeOf f Is frmReg AndAlso f.Visible Then
                CType(f, frmReg).cmdTest.PerformClick()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        tmr.Dispose()
    End Sub
End Class
