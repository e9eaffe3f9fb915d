Imports System.Reflection

''' <summary>
''' Answers the message boxes the forms show while a test runs (a timer ticking inside their message loop): each gets the
''' next answer given (a button text such as "OK"; none left: Close) and its text is kept in Texts; a print preview is
''' closed (Cancel) and noted in Texts as "[preview]".
''' Also raises a form's private event handler by name (Raise).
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
            ElseIf TypeOf f Is PrintPreviewDialog AndAlso f.Visible Then
                Texts.Add("[preview]")
                f.Close()
            End If
        Next
    End Sub

    Public Shared Sub Raise(ByVal frm As Form, ByVal handler As String, ByVal sender As Object, ByVal e As EventArgs)
        frm.GetType().GetMethod(handler, Flags).Invoke(frm, {sender, e})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        tmr.Dispose()
    End Sub
End Class
