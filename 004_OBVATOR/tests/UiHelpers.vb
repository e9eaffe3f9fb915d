Imports System.Reflection

''' <summary>What the 004 tests share to drive a window as the user does: a control's event raised, a modal window acted on.</summary>
Public Module UiHelpers
    ''' <summary>Raises an event of a control the way the user's action does (OnKeyUp, OnDoubleClick, OnCellClick…).</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>Runs body; the first window of type T that it shows (a modal one: a timer ticking inside its message loop)
    ''' gets action once.</summary>
    Public Sub OnModal(Of T As Form)(ByVal action As Action(Of T), ByVal body As Action)
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     Dim w As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                     If w Is Nothing Then Exit Sub
                                     tmr.Stop()
                                     action(w)
                                 End Sub
            tmr.Start()
            body()
        End Using
    End Sub
End Module
