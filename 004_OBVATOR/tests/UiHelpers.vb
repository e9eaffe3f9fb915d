Imports System.Reflection

''' <summary>What the 004 tests share to drive a window as the user does: a control's event raised, a modal window acted on,
''' text entered, a grid row clicked; and a printed page compared with the expected one.</summary>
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

    ''' <summary>Types text into the box and presses Enter (KeyDown and KeyUp, as the keyboard raises them).</summary>
    Public Sub Enter(ByVal txt As Control, ByVal text As String)
        txt.Text = text
        Raise(txt, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Raise(txt, "OnKeyUp", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>A left click on a grid row, as the mouse raises it.</summary>
    Public Sub ClickRow(ByVal dgv As DataGridView, ByVal intRow As Integer)
        dgv.CurrentCell = dgv.Rows(intRow).Cells(0)
        Dim e As New DataGridViewCellMouseEventArgs(0, intRow, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        For Each strEvent As String In {"OnCellMouseClick", "OnCellMouseUp"}
            GetType(DataGridView).GetMethod(strEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, New Object() {e})
        Next
    End Sub

    ''' <summary>The printed page (400 x 300) equals the expected one pixel for pixel, and is not blank.</summary>
    Public Sub AssertSamePage(ByVal expected As Drawing.Bitmap, ByVal actual As Drawing.Bitmap)
        Dim ink As Integer = 0
        For y As Integer = 0 To 299
            For x As Integer = 0 To 399
                Assert.Equal(expected.GetPixel(x, y), actual.GetPixel(x, y))
                If actual.GetPixel(x, y).GetBrightness() < 0.5 Then ink += 1
            Next
        Next
        Assert.True(ink > 0)
    End Sub
End Module
