' Stand-in for the ActiveX Microsoft FlexGrid control (MSFlexGrid) in its .NET wrapper AxMSFlexGridLib.AxMSFlexGrid, as
' 004_OBVATOR uses it. There is no COM here: this is a WinForms control that keeps the cells itself and draws them.
' - Row 0 and column 0 are fixed (grey; they stay in place while the rest scrolls by whole rows and columns). Rows and
'   Cols resize the grid, TextMatrix(r, c) reads and writes a cell, AddItem adds a row from vbTab-separated text (at the
'   end or at an index), RemoveItem removes a row (not the last non-fixed one), Clear empties every cell.
' - Row/Col are the current cell (setting either makes it the whole selection); RowSel is the other end of the rows
'   selected by dragging. CellForeColor, CellBackColor and CellPicture apply to the current cell; CellPicture keeps a
'   copy of the image, as the control's own picture object does. MouseRow/MouseCol are the cell under the mouse (-1
'   past the last row or column).
' - ColWidth and RowHeight are in twips (15 to a pixel; a width of 0 hides the column). ColAlignment takes the flexAlign
'   values: 0-8 = left/center/right (value \ 3) by top/center/bottom (value Mod 3); 9, the default, puts numbers right
'   and text left.
' - Events: ClickEvent, DblClick, MouseDownEvent and MouseUpEvent (button 1 left, 2 right, 4 middle; x and y in pixels
'   from the grid's corner), KeyUpEvent. A left click moves the current cell before MouseDownEvent is raised; a click on
'   the fixed row selects that column, on the fixed column that row.
' - OcxState and ContainingControl are accepted and not used; BeginInit/EndInit do nothing.
' VB hides the accessors of a property that takes arguments, so the get_/set_ call forms that the callers also use are
' declared in the derived class AxMSFlexGrid.
Imports System.ComponentModel

Public Class DMSFlexGridEvents_MouseDownEvent
    Public button As Short
    Public shift As Short
    Public x As Single
    Public y As Single

    Public Sub New(ByVal button As Short, ByVal shift As Short, ByVal x As Single, ByVal y As Single)
        Me.button = button
        Me.shift = shift
        Me.x = x
        Me.y = y
    End Sub
End Class

Public Class DMSFlexGridEvents_MouseUpEvent
    Public button As Short
    Public shift As Short
    Public x As Single
    Public y As Single

    Public Sub New(ByVal button As Short, ByVal shift As Short, ByVal x As Single, ByVal y As Single)
        Me.button = button
        Me.shift = shift
        Me.x = x
        Me.y = y
    End Sub
End Class

Public Class DMSFlexGridEvents_KeyUpEvent
    Public keyCode As Short
    Public shift As Short

    Public Sub New(ByVal keyCode As Short, ByVal shift As Short)
        Me.keyCode = keyCode
        Me.shift = shift
    End Sub
End Class

Public Delegate Sub DMSFlexGridEvents_MouseDownEventHandler(ByVal sender As Object, ByVal e As DMSFlexGridEvents_MouseDownEvent)
Public Delegate Sub DMSFlexGridEvents_MouseUpEventHandler(ByVal sender As Object, ByVal e As DMSFlexGridEvents_MouseUpEvent)
Public Delegate Sub DMSFlexGridEvents_KeyUpEventHandler(ByVal sender As Object, ByVal e As DMSFlexGridEvents_KeyUpEvent)

''' <summary>The grid itself, with the properties that take arguments (see AxMSFlexGrid for their call forms).</summary>
Public Class AxMSFlexGridBase
    Inherits Control
    Implements ISupportInitialize

    ''' <summary>
    ''' Fixed at one row and one column in this stub, while the real MSFlexGrid has settable
    ''' FixedRows and FixedCols properties whose default is 1.
    ''' </summary>
    Private Const FixedRows As Integer = 1
    Private Const FixedCols As Integer = 1
    ''' <summary>
    ''' Always 15 here, whereas the real control converts twips to pixels by the screen's DPI, which
    ''' gives 15 only at 96 DPI.
    ''' </summary>
    Private Const TwipsPerPixel As Integer = 15
    Private Const DefaultColWidth As Integer = 960
    Private Const AlignGeneral As Short = 9

    Private Class FlexCell
        Public Text As String = ""
        Public ForeColor As Color = Color.Empty
        Public BackColor As Color = Color.Empty
        Public Picture As Image
    End Class

    Private ReadOnly _cells As New List(Of List(Of FlexCell))
    Private ReadOnly _rowHeights As New List(Of Integer)
    Private ReadOnly _colWidths As New List(Of Integer)
    Private ReadOnly _colAligns As New List(Of Short)
    Private _cols As Integer
    Private _row As Integer = 1, _col As Integer = 1, _rowSel As Integer = 1, _colSel As Integer = 1
    Private _mouseRow As Integer = -1, _mouseCol As Integer = -1
    Private _topRow As Integer = FixedRows, _leftCol As Integer = FixedCols
    Private _dragging As Boolean
    Private _settingBars As Boolean
    Private _ocxState As AxHost.State
    Private _containingControl As ContainerControl
    Private ReadOnly _vScroll As New VScrollBar
    Private ReadOnly _hScroll As New HScrollBar

    Public Event ClickEvent As EventHandler
    Public Event DblClick As EventHandler
    Public Event MouseDownEvent As DMSFlexGridEvents_MouseDownEventHandler
    Public Event MouseUpEvent As DMSFlexGridEvents_MouseUpEventHandler
    Public Event KeyUpEvent As DMSFlexGridEvents_KeyUpEventHandler

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or
                 ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        BackColor = SystemColors.AppWorkspace
        _vScroll.Visible = False
        _hScroll.Visible = False
        AddHandler _vScroll.ValueChanged, Sub() If Not _settingBars Then ScrollTo(_vScroll.Value, _leftCol)
        AddHandler _hScroll.ValueChanged, Sub() If Not _settingBars Then ScrollTo(_topRow, _hScroll.Value)
        Controls.Add(_vScroll)
        Controls.Add(_hScroll)
        Cols = 2
        Rows = 2
        SelectCells(FixedRows, FixedCols, FixedRows, FixedCols)
    End Sub

#Region "Cells"
    Public Property Rows As Integer
        Get
            Return _cells.Count
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then Throw New ArgumentOutOfRangeException("Rows", "Invalid Row value")
            While _cells.Count < value
                _cells.Add(NewRow())
                _rowHeights.Add(-1)
            End While
            While _cells.Count > value
                _cells.RemoveAt(_cells.Count - 1)
                _rowHeights.RemoveAt(_rowHeights.Count - 1)
            End While
            Changed()
        End Set
    End Property

    Public Property Cols As Integer
        Get
            Return _cols
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then Throw New ArgumentOutOfRangeException("Cols", "Invalid Col value")
            _cols = value
            For Each cells As List(Of FlexCell) In _cells
                While cells.Count < value
                    cells.Add(New FlexCell)
                End While
                If cells.Count > value Then cells.RemoveRange(value, cells.Count - value)
            Next
            While _colWidths.Count < value
                _colWidths.Add(-1)
                _colAligns.Add(AlignGeneral)
            End While
            If _colWidths.Count > value Then
                _colWidths.RemoveRange(value, _colWidths.Count - value)
                _colAligns.RemoveRange(value, _colAligns.Count - value)
            End If
            Changed()
        End Set
    End Property

    Public Property TextMatrix(ByVal row As Integer, ByVal col As Integer) As String
        Get
            Return CellAt(row, col).Text
        End Get
        Set(ByVal value As String)
            CellAt(row, col).Text = If(value, "")
            Invalidate()
        End Set
    End Property

    Public Sub AddItem(ByVal item As String, Optional ByVal index As Object = Nothing)
        Dim at As Integer = If(index Is Nothing, _cells.Count, CInt(index))
        If at < 0 OrElse at > _cells.Count Then Throw New ArgumentOutOfRangeException("index", "Subscript out of range")
        Dim cells As List(Of FlexCell) = NewRow()
        Dim parts() As String = If(item, "").Split(ControlChars.Tab)
        For c As Integer = 0 To Math.Min(parts.Length, _cols) - 1
            cells(c).Text = parts(c)
        Next
        _cells.Insert(at, cells)
        _rowHeights.Insert(at, -1)
        Changed()
    End Sub

    Public Sub RemoveItem(ByVal index As Integer)
        If index < 0 OrElse index >= _cells.Count Then Throw New ArgumentOutOfRangeException("index", "Subscript out of range")
        If index >= FixedRows AndAlso _cells.Count - FixedRows <= 1 Then
            Throw New InvalidOperationException("Cannot remove last non-fixed row")
        End If
        _cells.RemoveAt(index)
        _rowHeights.RemoveAt(index)
        Changed()
    End Sub

    ''' <summary>Empties every cell, fixed ones too, and drops cell colours and pictures; Rows and Cols stay.</summary>
    Public Sub Clear()
        For Each cells As List(Of FlexCell) In _cells
            For c As Integer = 0 To cells.Count - 1
                cells(c) = New FlexCell
            Next
        Next
        Invalidate()
    End Sub

    Private Function NewRow() As List(Of FlexCell)
        Dim cells As New List(Of FlexCell)(_cols)
        For c As Integer = 1 To _cols
            cells.Add(New FlexCell)
        Next
        Return cells
    End Function

    Private Function CellAt(ByVal row As Integer, ByVal col As Integer) As FlexCell
        If row < 0 OrElse row >= _cells.Count OrElse col < 0 OrElse col >= _cols Then
            Throw New ArgumentOutOfRangeException("row, col", "Subscript out of range")
        End If
        Return _cells(row)(col)
    End Function

    Private Sub CheckCol(ByVal col As Integer)
        If col < 0 OrElse col >= _cols Then Throw New ArgumentOutOfRangeException("col", "Subscript out of range")
    End Sub
#End Region

#Region "Layout"
    ''' <summary>Width in twips.</summary>
    Public Property ColWidth(ByVal col As Integer) As Integer
        Get
            CheckCol(col)
            Return If(_colWidths(col) < 0, DefaultColWidth, _colWidths(col))
        End Get
        Set(ByVal value As Integer)
            CheckCol(col)
            _colWidths(col) = value
            Changed()
        End Set
    End Property

    Public Property ColAlignment(ByVal col As Integer) As Short
        Get
            CheckCol(col)
            Return _colAligns(col)
        End Get
        Set(ByVal value As Short)
            CheckCol(col)
            _colAligns(col) = value
            Invalidate()
        End Set
    End Property

    ''' <summary>Height in twips.</summary>
    Public Property RowHeight(ByVal row As Integer) As Integer
        Get
            If row < 0 OrElse row >= _cells.Count Then Throw New ArgumentOutOfRangeException("row", "Subscript out of range")
            Return If(_rowHeights(row) < 0, DefaultRowPixels() * TwipsPerPixel, _rowHeights(row))
        End Get
        Set(ByVal value As Integer)
            If row < 0 OrElse row >= _cells.Count Then Throw New ArgumentOutOfRangeException("row", "Subscript out of range")
            _rowHeights(row) = value
            Changed()
        End Set
    End Property

    Private Function DefaultRowPixels() As Integer
        Return Font.Height + 3
    End Function

    Private Function RowPixels(ByVal row As Integer) As Integer
        Return If(_rowHeights(row) < 0, DefaultRowPixels(), _rowHeights(row) \ TwipsPerPixel)
    End Function

    Private Function ColPixels(ByVal col As Integer) As Integer
        Return If(_colWidths(col) < 0, DefaultColWidth, _colWidths(col)) \ TwipsPerPixel
    End Function

    ''' <summary>The rows on screen from the top: the fixed ones, then the rest from the first one scrolled to.</summary>
    Private Iterator Function ShownRows() As IEnumerable(Of Integer)
        For r As Integer = 0 To _cells.Count - 1
            If r < FixedRows OrElse r >= _topRow Then Yield r
        Next
    End Function

    Private Iterator Function ShownCols() As IEnumerable(Of Integer)
        For c As Integer = 0 To _cols - 1
            If c < FixedCols OrElse c >= _leftCol Then Yield c
        Next
    End Function

    ''' <summary>After a change of size: keeps the current cell inside the grid and sets the scroll bars.</summary>
    Private Sub Changed()
        _row = Clamp(_row, _cells.Count)
        _rowSel = Clamp(_rowSel, _cells.Count)
        _col = Clamp(_col, _cols)
        _colSel = Clamp(_colSel, _cols)
        UpdateScrollBars()
        Invalidate()
    End Sub

    Private Shared Function Clamp(ByVal value As Integer, ByVal count As Integer) As Integer
        Return Math.Max(0, Math.Min(value, count - 1))
    End Function

    ''' <summary>How many of the last rows (or columns) fit in the space the fixed ones leave.</summary>
    Private Shared Function FitFromEnd(ByVal sizes As List(Of Integer), ByVal fixedCount As Integer, ByVal space As Integer) As Integer
        Dim used As Integer = 0
        For i As Integer = 0 To Math.Min(fixedCount, sizes.Count) - 1
            used += sizes(i)
        Next
        Dim n As Integer = 0
        For i As Integer = sizes.Count - 1 To fixedCount Step -1
            used += sizes(i)
            If used > space AndAlso n > 0 Then Exit For
            n += 1
        Next
        Return n
    End Function

    Private Sub UpdateScrollBars()
        Dim heights As New List(Of Integer), widths As New List(Of Integer)
        For r As Integer = 0 To _cells.Count - 1
            heights.Add(RowPixels(r))
        Next
        For c As Integer = 0 To _cols - 1
            widths.Add(ColPixels(c))
        Next
        Dim w As Integer = ClientSize.Width, h As Integer = ClientSize.Height
        Dim allW As Integer = widths.Sum(), allH As Integer = heights.Sum()
        Dim needV As Boolean = allH > h, needH As Boolean = allW > w
        If needV Then w -= _vScroll.Width
        If Not needH AndAlso allW > w Then needH = True
        If needH Then h -= _hScroll.Height
        If Not needV AndAlso allH > h Then
            needV = True
            w -= _vScroll.Width
        End If
        Dim fitRows As Integer = FitFromEnd(heights, FixedRows, h)
        Dim fitCols As Integer = FitFromEnd(widths, FixedCols, w)
        _topRow = If(needV, Math.Max(FixedRows, Math.Min(_topRow, _cells.Count - fitRows)), FixedRows)
        _leftCol = If(needH, Math.Max(FixedCols, Math.Min(_leftCol, _cols - fitCols)), FixedCols)
        _settingBars = True
        _vScroll.Visible = needV
        _hScroll.Visible = needH
        If needV Then
            _vScroll.SetBounds(ClientSize.Width - _vScroll.Width, 0, _vScroll.Width, h)
            SetScroll(_vScroll, FixedRows, _cells.Count - 1, Math.Max(1, fitRows), _topRow)
        End If
        If needH Then
            _hScroll.SetBounds(0, ClientSize.Height - _hScroll.Height, w, _hScroll.Height)
            SetScroll(_hScroll, FixedCols, _cols - 1, Math.Max(1, fitCols), _leftCol)
        End If
        _settingBars = False
    End Sub

    Private Shared Sub SetScroll(ByVal bar As ScrollBar, ByVal min As Integer, ByVal max As Integer, ByVal page As Integer, ByVal value As Integer)
        bar.Minimum = min
        bar.Maximum = Math.Max(min, max)
        bar.LargeChange = page
        bar.SmallChange = 1
        bar.Value = Math.Max(bar.Minimum, Math.Min(value, bar.Maximum))
    End Sub

    Private Sub ScrollTo(ByVal top As Integer, ByVal left As Integer)
        If top = _topRow AndAlso left = _leftCol Then Return
        _topRow = top
        _leftCol = left
        UpdateScrollBars()
        Invalidate()
    End Sub

    ''' <summary>Scrolls so that the row is in view.</summary>
    Private Sub ShowRow(ByVal row As Integer)
        If row < FixedRows OrElse Not _vScroll.Visible Then Return
        If row < _topRow Then
            ScrollTo(row, _leftCol)
        ElseIf row >= _topRow + _vScroll.LargeChange Then
            ScrollTo(row - _vScroll.LargeChange + 1, _leftCol)
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        UpdateScrollBars()
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        MyBase.OnFontChanged(e)
        UpdateScrollBars()
    End Sub
#End Region

#Region "Current cell"
    Public Property Row As Integer
        Get
            Return _row
        End Get
        Set(ByVal value As Integer)
            If value < 0 OrElse value >= _cells.Count Then Throw New ArgumentOutOfRangeException("Row", "Invalid Row value")
            _row = value
            _rowSel = value
            _colSel = _col
            Invalidate()
        End Set
    End Property

    Public Property Col As Integer
        Get
            Return _col
        End Get
        Set(ByVal value As Integer)
            If value < 0 OrElse value >= _cols Then Throw New ArgumentOutOfRangeException("Col", "Invalid Col value")
            _col = value
            _colSel = value
            _rowSel = _row
            Invalidate()
        End Set
    End Property

    Public ReadOnly Property RowSel As Integer
        Get
            Return _rowSel
        End Get
    End Property

    Public ReadOnly Property MouseRow As Integer
        Get
            Return _mouseRow
        End Get
    End Property

    Public ReadOnly Property MouseCol As Integer
        Get
            Return _mouseCol
        End Get
    End Property

    Public Property CellForeColor As Color
        Get
            Dim c As Color = CellAt(_row, _col).ForeColor
            Return If(c.IsEmpty, ForeColor, c)
        End Get
        Set(ByVal value As Color)
            CellAt(_row, _col).ForeColor = value
            Invalidate()
        End Set
    End Property

    Public Property CellBackColor As Color
        Get
            Dim c As Color = CellAt(_row, _col).BackColor
            Return If(c.IsEmpty, SystemColors.Window, c)
        End Get
        Set(ByVal value As Color)
            CellAt(_row, _col).BackColor = value
            Invalidate()
        End Set
    End Property

    Public Property CellPicture As Image
        Get
            Return CellAt(_row, _col).Picture
        End Get
        Set(ByVal value As Image)
            CellAt(_row, _col).Picture = If(value Is Nothing, Nothing, New Bitmap(value))
            Invalidate()
        End Set
    End Property

    Private Sub SelectCells(ByVal row As Integer, ByVal col As Integer, ByVal rowSel As Integer, ByVal colSel As Integer)
        _row = row
        _col = col
        _rowSel = rowSel
        _colSel = colSel
        Invalidate()
    End Sub

    Private Function Selected(ByVal row As Integer, ByVal col As Integer) As Boolean
        Return row >= Math.Min(_row, _rowSel) AndAlso row <= Math.Max(_row, _rowSel) AndAlso
               col >= Math.Min(_col, _colSel) AndAlso col <= Math.Max(_col, _colSel)
    End Function
#End Region

#Region "Host"
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property OcxState As AxHost.State
        Get
            Return _ocxState
        End Get
        Set(ByVal value As AxHost.State)
            _ocxState = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainingControl As ContainerControl
        Get
            Return _containingControl
        End Get
        Set(ByVal value As ContainerControl)
            _containingControl = value
        End Set
    End Property

    ''' <summary>
    ''' In the real AxHost wrapper, EndInit is where the ActiveX control is brought up once it has a
    ''' parent, and it is loaded from the state set through OcxState.
    ''' </summary>
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
#End Region

#Region "Mouse and keys"
    ''' <summary>The cell under a point of the grid; -1 where the point is past the last row or column.</summary>
    Private Sub HitTest(ByVal p As Point, ByRef row As Integer, ByRef col As Integer)
        row = -1
        col = -1
        Dim y As Integer = 0
        For Each r As Integer In ShownRows()
            y += RowPixels(r)
            If p.Y < y Then
                row = r
                Exit For
            End If
        Next
        Dim x As Integer = 0
        For Each c As Integer In ShownCols()
            x += ColPixels(c)
            If p.X < x Then
                col = c
                Exit For
            End If
        Next
    End Sub

    Private Shared Function ButtonCode(ByVal b As MouseButtons) As Short
        Select Case b
            Case MouseButtons.Left : Return 1
            Case MouseButtons.Right : Return 2
            Case MouseButtons.Middle : Return 4
        End Select
        Return 0
    End Function

    Private Shared Function ShiftCode() As Short
        Dim k As Keys = ModifierKeys
        Return CShort(If((k And Keys.Shift) <> 0, 1, 0) Or If((k And Keys.Control) <> 0, 2, 0) Or If((k And Keys.Alt) <> 0, 4, 0))
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        If CanFocus AndAlso Not Focused Then Focus()
        HitTest(e.Location, _mouseRow, _mouseCol)
        If e.Button = MouseButtons.Left AndAlso _mouseRow >= 0 AndAlso _mouseCol >= 0 Then
            Dim lastRow As Integer = _cells.Count - 1, lastCol As Integer = _cols - 1
            If _mouseRow >= FixedRows AndAlso _mouseCol >= FixedCols Then
                SelectCells(_mouseRow, _mouseCol, _mouseRow, _mouseCol)
                _dragging = True
            ElseIf _mouseRow < FixedRows AndAlso _mouseCol >= FixedCols AndAlso lastRow >= FixedRows Then
                SelectCells(FixedRows, _mouseCol, lastRow, _mouseCol)
            ElseIf _mouseCol < FixedCols AndAlso _mouseRow >= FixedRows AndAlso lastCol >= FixedCols Then
                SelectCells(_mouseRow, FixedCols, _mouseRow, lastCol)
            End If
        End If
        MyBase.OnMouseDown(e)
        RaiseEvent MouseDownEvent(Me, New DMSFlexGridEvents_MouseDownEvent(ButtonCode(e.Button), ShiftCode(), e.X, e.Y))
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        HitTest(e.Location, _mouseRow, _mouseCol)
        If _dragging AndAlso e.Button = MouseButtons.Left Then
            Dim r As Integer = If(_mouseRow < 0, _cells.Count - 1, Math.Max(FixedRows, _mouseRow))
            Dim c As Integer = If(_mouseCol < 0, _cols - 1, Math.Max(FixedCols, _mouseCol))
            If r <> _rowSel OrElse c <> _colSel Then SelectCells(_row, _col, r, c)
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        _dragging = False
        HitTest(e.Location, _mouseRow, _mouseCol)
        MyBase.OnMouseUp(e)
        RaiseEvent MouseUpEvent(Me, New DMSFlexGridEvents_MouseUpEvent(ButtonCode(e.Button), ShiftCode(), e.X, e.Y))
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        MyBase.OnMouseWheel(e)
        If _vScroll.Visible Then
            Dim top As Integer = _topRow - Math.Sign(e.Delta) * 3
            ScrollTo(Math.Max(_vScroll.Minimum, Math.Min(top, _vScroll.Maximum - _vScroll.LargeChange + 1)), _leftCol)
        End If
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        RaiseEvent ClickEvent(Me, e)
    End Sub

    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        MyBase.OnDoubleClick(e)
        RaiseEvent DblClick(Me, e)
    End Sub

    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Select Case keyData And Keys.KeyCode
            Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
                Return True
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function

    ''' <summary>The arrow keys move the current cell over the cells that are not fixed.</summary>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        Dim r As Integer = _row, c As Integer = _col
        Select Case e.KeyCode
            Case Keys.Up : r -= 1
            Case Keys.Down : r += 1
            Case Keys.Left : c -= 1
            Case Keys.Right : c += 1
            Case Else : Return
        End Select
        If r < FixedRows OrElse r >= _cells.Count OrElse c < FixedCols OrElse c >= _cols Then Return
        SelectCells(r, c, r, c)
        ShowRow(r)
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
        MyBase.OnKeyUp(e)
        RaiseEvent KeyUpEvent(Me, New DMSFlexGridEvents_KeyUpEvent(CShort(e.KeyCode), ShiftCode()))
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        MyBase.OnEnter(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        MyBase.OnLeave(e)
        Invalidate()
    End Sub
#End Region

#Region "Drawing"
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        Dim right As Integer = ClientSize.Width - If(_vScroll.Visible, _vScroll.Width, 0)
        Dim bottom As Integer = ClientSize.Height - If(_hScroll.Visible, _hScroll.Height, 0)
        Dim y As Integer = 0
        For Each r As Integer In ShownRows()
            If y >= bottom Then Exit For
            Dim h As Integer = RowPixels(r)
            If h <= 0 Then Continue For
            Dim x As Integer = 0
            For Each c As Integer In ShownCols()
                If x >= right Then Exit For
                Dim w As Integer = ColPixels(c)
                If w <= 0 Then Continue For
                DrawCell(g, r, c, New Rectangle(x, y, w, h))
                x += w
            Next
            y += h
        Next
    End Sub

    Private Sub DrawCell(ByVal g As Graphics, ByVal r As Integer, ByVal c As Integer, ByVal box As Rectangle)
        Dim cell As FlexCell = _cells(r)(c)
        Dim isFixed As Boolean = r < FixedRows OrElse c < FixedCols
        Dim isCurrent As Boolean = r = _row AndAlso c = _col
        Dim highlight As Boolean = Not isFixed AndAlso Not isCurrent AndAlso Selected(r, c)
        Dim back As Color = If(isFixed, SystemColors.Control, If(highlight, SystemColors.Highlight,
                            If(cell.BackColor.IsEmpty, SystemColors.Window, cell.BackColor)))
        Dim fore As Color = If(highlight, SystemColors.HighlightText, If(cell.ForeColor.IsEmpty, ForeColor, cell.ForeColor))
        Using b As New SolidBrush(back)
            g.FillRectangle(b, box)
        End Using
        Dim oldClip As Region = g.Clip
        g.SetClip(box)
        If cell.Picture IsNot Nothing Then
            g.DrawImage(cell.Picture, box.X, box.Y + (box.Height - cell.Picture.Height) \ 2, cell.Picture.Width, cell.Picture.Height)
        End If
        If cell.Text.Length > 0 Then
            Using sf As StringFormat = CellFormat(_colAligns(c), cell.Text, isFixed), tb As New SolidBrush(fore)
                g.DrawString(cell.Text, Font, tb, New RectangleF(box.X + 2, box.Y + 1, box.Width - 4, box.Height - 2), sf)
            End Using
        End If
        g.Clip = oldClip
        If isFixed Then
            ControlPaint.DrawBorder3D(g, box, Border3DStyle.RaisedInner)
        Else
            Using p As New Pen(SystemColors.ControlDark)
                g.DrawLine(p, box.Right - 1, box.Top, box.Right - 1, box.Bottom - 1)
                g.DrawLine(p, box.Left, box.Bottom - 1, box.Right - 1, box.Bottom - 1)
            End Using
            If isCurrent AndAlso Focused Then ControlPaint.DrawFocusRectangle(g, New Rectangle(box.X, box.Y, box.Width - 1, box.Height - 1))
        End If
    End Sub

    Private Shared Function CellFormat(ByVal align As Short, ByVal text As String, ByVal isFixed As Boolean) As StringFormat
        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        sf.Trimming = StringTrimming.None
        If align < 0 OrElse align > 8 Then
            Dim number As Double
            align = CShort(If(Not isFixed AndAlso Double.TryParse(text, number), 7, 1))
        End If
        Dim places() As StringAlignment = {StringAlignment.Near, StringAlignment.Center, StringAlignment.Far}
        sf.Alignment = places(align \ 3)
        sf.LineAlignment = places(align Mod 3)
        Return sf
    End Function
#End Region
End Class

''' <summary>The control the forms hold: the grid, with the get_/set_ call forms of its properties that take arguments.</summary>
Public Class AxMSFlexGrid
    Inherits AxMSFlexGridBase

    Public Shadows Function get_TextMatrix(ByVal row As Integer, ByVal col As Integer) As String
        Return TextMatrix(row, col)
    End Function

    Public Shadows Sub set_TextMatrix(ByVal row As Integer, ByVal col As Integer, ByVal value As String)
        TextMatrix(row, col) = value
    End Sub

    Public Shadows Function get_ColWidth(ByVal col As Integer) As Integer
        Return ColWidth(col)
    End Function

    Public Shadows Sub set_ColWidth(ByVal col As Integer, ByVal value As Integer)
        ColWidth(col) = value
    End Sub

    Public Shadows Sub set_ColAlignment(ByVal col As Integer, ByVal value As Short)
        ColAlignment(col) = value
    End Sub

    Public Shadows Sub set_RowHeight(ByVal row As Integer, ByVal value As Integer)
        RowHeight(row) = value
    End Sub
End Class
