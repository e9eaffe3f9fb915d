' Shows a borderless, topmost, full-screen form over a dimmed snapshot of the primary screen,
' where the user drags a selection with eight resize handles and links it to an order found by
' order number or customer number. The mouse overrides, handle geometry and painting all work on
' the shared currRect and ConTrolBlockIndex. Saving needs a verified lookup first: OK only saves
' once state is 成功, and any text edit resets it. Kind is read at load and decides whether the
' cropped JPEG goes into MPicture as bytes, or as a file under a dated folder on the mapped X:
' drive or under the application's Picture folder, with MPicture recording the path.
Imports System.Data.OleDb
Imports System.Drawing
Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Public Class frmPrintScreen
    ''' <summary>
    ''' Selection in client coordinates, which equal screen coordinates because the form covers the
    ''' primary screen. Width and height can be negative during a drag, and OnMouseUp normalizes
    ''' them.
    ''' </summary>
    Dim currRect As New Rectangle
    ''' <summary>
    ''' -1 means nothing is hit, 0 means the interior (move), and 1 to 8 are the handles clockwise
    ''' from top-left, as laid out in GetHandle.
    ''' </summary>
    Dim ConTrolBlockIndex As Integer = -1
    Dim downPoint As Point
    ''' <summary>
    ''' Offset from the selection's top-left corner to the press point, so a move keeps the grabbed
    ''' point under the cursor.
    ''' </summary>
    Dim distance As Point
    Dim captureImage As Image = Nothing
    Dim isMouseDown As Boolean = False
    ''' <summary>
    ''' Translucent black with alpha 100, painted once over the background so everything outside the
    ''' selection looks dimmed.
    ''' </summary>
    Dim mask As New SolidBrush(Color.FromArgb(100, 0, 0, 0))
    ''' <summary>
    ''' Undimmed capture; it is the source both for painting the selection and for the final crop.
    ''' </summary>
    Dim ScreenImage As Image
    ''' <summary>
    ''' 0 stores bytes in the database, 1 stores files on X:, 2 stores files under the startup
    ''' folder's Picture directory.
    ''' </summary>
    Public Kind As Integer
    Dim IP, userName, userPass As String
    ''' <summary>
    ''' Result of ConnectServer; GetOrderInfo treats only 0 as connected when Kind is 1.
    ''' </summary>
    Dim status As Integer
    Dim path As String
    Public Enum OrderState
        未验证 = 0
        成功 = 1
    End Enum
    Dim state As OrderState
    Dim nowMID As Integer
    Dim count As Integer
    ''' <summary>
    ''' SqlConnection does not accept an OLE DB Provider keyword, so it is removed from the shared
    ''' connection string.
    ''' </summary>
    Dim dbConn As String = strConStr.Replace("Provider=sqloledb;", "")

    ''' <summary>
    ''' Field initializers run before the constructor body. A positive value makes SaveImage append
    ''' the photo marker to the order's remark.
    ''' </summary>
    Dim isAutoAdd As Integer = GetFirstRecord("select ID from systemset where kind='AutoRemark' and Value1='6'", 1, 0)

    ''' <summary>
    ''' The screen is captured before the form is shown, so the form itself is not in the snapshot.
    ''' The background is a dimmed copy, and OnPaint redraws the selected part from the undimmed
    ''' ScreenImage.
    ''' </summary>
    Sub New()
        InitializeComponent()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.StartPosition = FormStartPosition.Manual
        Me.Bounds = Screen.PrimaryScreen.Bounds
        Me.KeyPreview = True
        ScreenImage = GetScreenImage()
        Dim backImage As New Bitmap(ScreenImage)
        Dim g As Graphics = Graphics.FromImage(backImage)
        g.FillRectangle(mask, 0, 0, backImage.Width, backImage.Height)
        g.Dispose()
        Me.BackgroundImage = backImage
    End Sub

    ''' <summary>
    ''' If there is no PicturePlace row, Kind keeps its default of 0. For Kind 1, Value4 is split on
    ''' "-" into user and password. A value with no hyphen makes usrArr(1) throw, which the catch
    ''' reports, and status stays -1, so every later lookup fails.
    ''' </summary>
    Private Sub frmPrintScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dt As New DataTable
            dt = DataS("select Value1,Value2,Value4 from SystemSet where Kind='PicturePlace'")
            If dt.Rows.Count > 0 Then
                If dt.Rows(0).Item(0) = 0 Then
                    Kind = 0
                ElseIf dt.Rows(0).Item(0) = 1 Then
                    Kind = 1
                    IP = dt.Rows(0).Item(1).ToString
                    status = -1
                    Dim usrArr() As String = dt.Rows(0).Item(2).ToString.Split("-"c)
                    userName = usrArr(0)
                    userPass = usrArr(1)
                    status = ConnectServer()
                ElseIf dt.Rows(0).Item(0) = 2 Then
                    Kind = 2
                End If
            End If
            dt.Dispose()
            Me.lbOrderInfo.Text = ""
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintScreen", "frmPrintScreen_Load", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both boxes: Enter runs the lookup matching the sender (0 for order number, 1 for
    ''' customer number). SelectAll makes the next typing replace the text.
    ''' </summary>
    Private Sub OrderLookup_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNo.KeyUp, txtCustomNum.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then
                Return
            End If
            Dim txtBox As TextBox = CType(sender, TextBox)
            If txtBox.Text = "" Then
                Return
            End If
            If txtBox.Name = "txtFactureNo" Then
                If GetOrderInfo(0) Then
                    Me.lbOrderInfo.Visible = True
                End If
            Else
                If GetOrderInfo(1) Then
                    Me.lbOrderInfo.Visible = True
                End If
            End If
            txtBox.SelectAll()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintScreen", "OrderLookup_KeyUp", Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Saving takes two presses when the order is unverified. The first press only runs the lookup
    ''' and returns, even if the lookup succeeds. DrawImage copies the currRect area of the undimmed
    ''' screenshot to the bitmap origin, so the bitmap is exactly the selection.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If currRect.Width <= 0 Or currRect.Height <= 0 Then
                Return
            End If
            If Me.txtFactureNo.Text = "" And Me.txtCustomNum.Text = "" Then
                Return
            End If
            If state = OrderState.未验证 Then
                If Me.txtFactureNo.Text <> "" Then
                    GetOrderInfo(0)
                Else
                    GetOrderInfo(1)
                End If
                Return
            End If
            ' SetPath must run before SaveImage because SaveImg builds its file name from path.
            If Kind <> 0 Then
                Call SetPath()
            End If
            Dim bmpCapture As New Bitmap(currRect.Width, currRect.Height, Imaging.PixelFormat.Format32bppArgb)
            Dim drawGraphic As Graphics = Graphics.FromImage(bmpCapture)
            drawGraphic.DrawImage(ScreenImage, 0, 0, currRect, GraphicsUnit.Pixel)
            drawGraphic.Dispose()
            captureImage = bmpCapture
            SaveImage()
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintScreen", "btnOK_Click", Err.Description)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintScreen", "btnCancel_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' The two boxes are kept mutually exclusive. Clearing the other box raises its TextChanged,
    ''' which then only clears the label and resets state. Any edit invalidates the earlier lookup.
    ''' </summary>
    Private Sub txtFactureNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactureNo.TextChanged
        Try
            If Me.txtFactureNo.Text <> "" Then Me.txtCustomNum.Text = ""
            Me.lbOrderInfo.Text = ""
            state = OrderState.未验证
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintScreen", "txtFactureNo_TextChanged", Err.Description)
        End Try
    End Sub

    Private Sub txtCustomNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustomNum.TextChanged
        Try
            If Me.txtCustomNum.Text <> "" Then Me.txtFactureNo.Text = ""
            Me.lbOrderInfo.Text = ""
            state = OrderState.未验证
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPrintScreen", "txtCustomNum_TextChanged", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the whole primary screen from its origin into a bitmap of the same size.
    ''' </summary>
    Private Function GetScreenImage() As Image
        Dim screenWidth As Integer
        Dim screenHeight As Integer
        Dim screenRect As Rectangle = Screen.PrimaryScreen.Bounds
        screenWidth = screenRect.Width
        screenHeight = screenRect.Height
        Dim bmpScreen As New Bitmap(screenWidth, screenHeight)
        Dim graph As Graphics = Graphics.FromImage(bmpScreen)
        graph.CopyFromScreen(New Point(0, 0), New Point(0, 0), New Size(screenWidth, screenHeight))
        graph.Dispose()
        Return bmpScreen
    End Function
    ''' <summary>
    ''' On the first press the selection is empty, so all handle points sit at the press point.
    ''' GetSelectedHandle then returns 1, and dragging moves the top-left corner against a corner
    ''' anchored at the press point. Pressing outside an existing selection and its handles starts a
    ''' new selection in the same way.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isMouseDown = True
            Me.downPoint.X = e.X
            Me.downPoint.Y = e.Y
            If currRect = Rectangle.Empty Then
                currRect.X = e.X
                currRect.Y = e.Y
                Me.ConTrolBlockIndex = Me.GetSelectedHandle(Me.downPoint)
            Else
                Me.ConTrolBlockIndex = Me.GetSelectedHandle(Me.downPoint)
                If ConTrolBlockIndex < 0 Then
                    currRect = Rectangle.Empty
                    currRect.X = e.X
                    currRect.Y = e.Y
                    Me.ConTrolBlockIndex = Me.GetSelectedHandle(Me.downPoint)
                Else
                    Me.SetCursor()
                End If
                Me.distance.X = e.Location.X - currRect.Location.X
                Me.distance.Y = e.Location.Y - currRect.Location.Y
            End If
        End If
        MyBase.OnMouseDown(e)
    End Sub
    ''' <summary>
    ''' The interior test runs after the handle loop and overrides it. The inner halves of handle
    ''' boxes therefore act as move, and only their outer parts resize. Rectangle.Contains includes
    ''' the left and top edges but not the right and bottom ones.
    ''' </summary>
    Private Function GetSelectedHandle(ByVal p As Point) As Integer
        Dim index As Integer = -1
        For i As Integer = 1 To 8
            If Me.GetHandleRect(i).Contains(p) Then
                index = i
                Exit For
            End If
        Next
        If currRect.Contains(p) Then
            index = 0
        End If
        Return index
    End Function
    ''' <summary>
    ''' A 7x7 hit and paint box centred on the handle point.
    ''' </summary>
    Private Function GetHandleRect(ByVal index As Integer) As Rectangle
        Dim pt As Point = Me.GetHandle(index)
        Return New Rectangle(pt.X - 3, pt.Y - 3, 7, 7)
    End Function
    ''' <summary>
    ''' The centre values are Doubles converted to Integer with banker's rounding. For example, X=10
    ''' and Width=5 give 12.5, which becomes 12.
    ''' </summary>
    Private Function GetHandle(ByVal index As Integer) As Point
        Dim x, y, xCenter, yCenter As Integer
        x = currRect.X
        y = currRect.Y
        xCenter = currRect.X + currRect.Width / 2
        yCenter = currRect.Y + currRect.Height / 2
        Select Case index
            Case 1
                x = currRect.X
                y = currRect.Y
            Case 2
                x = xCenter
                y = currRect.Y
            Case 3
                x = currRect.Right
                y = currRect.Y
            Case 4
                x = currRect.Right
                y = yCenter
            Case 5
                x = currRect.Right
                y = currRect.Bottom
            Case 6
                x = xCenter
                y = currRect.Bottom
            Case 7
                x = currRect.X
                y = currRect.Bottom
            Case 8
                x = currRect.X
                y = yCenter
        End Select
        Return New Point(x, y)
    End Function
    ''' <summary>
    ''' Opposite handles share a cursor: 1/5 and 3/7 are diagonals, 2/6 vertical, 4/8 horizontal,
    ''' and 0 means move.
    ''' </summary>
    Private Sub SetCursor()
        Dim cur As Cursor = Cursors.Default
        If Me.ConTrolBlockIndex = 1 Or Me.ConTrolBlockIndex = 5 Then
            cur = Cursors.SizeNWSE
        ElseIf Me.ConTrolBlockIndex = 2 Or Me.ConTrolBlockIndex = 6 Then
            cur = Cursors.SizeNS
        ElseIf Me.ConTrolBlockIndex = 3 Or Me.ConTrolBlockIndex = 7 Then
            cur = Cursors.SizeNESW
        ElseIf Me.ConTrolBlockIndex = 4 Or Me.ConTrolBlockIndex = 8 Then
            cur = Cursors.SizeWE
        ElseIf Me.ConTrolBlockIndex = 0 Then
            cur = Cursors.SizeAll
        End If
        Cursor.Current = cur
    End Sub
    ''' <summary>
    ''' While the button is held, each move drags. Otherwise, when a selection exists, hovering only
    ''' updates the cursor for the handle under the pointer.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        If Me.isMouseDown Then
            Me.MoveHandleTo(e.Location)
            Me.Invalidate()
        ElseIf currRect <> Rectangle.Empty Then
            Me.ConTrolBlockIndex = Me.GetSelectedHandle(e.Location)
            Me.SetCursor()
            Me.Invalidate()
        End If
        MyBase.OnMouseMove(e)
    End Sub
    ''' <summary>
    ''' A move (case 0) is clamped so the whole selection stays on the form. Handle drags change
    ''' only the edges tied to that handle, without clamping. For example, pressing at (100,100) and
    ''' dragging to (300,250) with handle 1 gives X=300, Y=250, Width=-200, Height=-150 until
    ''' mouse-up.
    ''' </summary>
    Private Sub MoveHandleTo(ByVal pt As Point)
        Dim left As Integer = currRect.Left
        Dim top As Integer = currRect.Top
        Dim right As Integer = currRect.Right
        Dim bottom As Integer = currRect.Bottom
        Select Case Me.ConTrolBlockIndex
            Case 0
                Dim newloc As Point = pt
                newloc.X = newloc.X - Me.distance.X
                newloc.Y = newloc.Y - Me.distance.Y
                If newloc.X < 0 Then
                    newloc.X = 0
                End If
                If newloc.Y < 0 Then
                    newloc.Y = 0
                End If
                If newloc.X > Me.Width - currRect.Width Then
                    newloc.X = Me.Width - currRect.Width
                End If
                If newloc.Y > Me.Height - currRect.Height Then
                    newloc.Y = Me.Height - currRect.Height
                End If
                currRect.Location = newloc
                Exit Sub
            Case 1
                left = pt.X : top = pt.Y
            Case 2
                top = pt.Y
            Case 3
                right = pt.X : top = pt.Y
            Case 4
                right = pt.X
            Case 5
                right = pt.X : bottom = pt.Y
            Case 6
                bottom = pt.Y
            Case 7
                left = pt.X : bottom = pt.Y
            Case 8
                left = pt.X
        End Select
        Me.downPoint = pt
        currRect.X = left
        currRect.Y = top
        currRect.Width = right - left
        currRect.Height = bottom - top
    End Sub
    ''' <summary>
    ''' Left release normalizes the selection with Min and Abs: the example above becomes X=100,
    ''' Y=100, Width=200, Height=150. The panel is then placed next to it.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.ExitForm(True)
        ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
            Me.isMouseDown = False
            Dim left As Integer = currRect.Left
            Dim top As Integer = currRect.Top
            Dim right As Integer = currRect.Right
            Dim bottom As Integer = currRect.Bottom
            currRect.X = Math.Min(left, right)
            currRect.Y = Math.Min(top, bottom)
            currRect.Width = Math.Abs(left - right)
            currRect.Height = Math.Abs(top - bottom)
            Me.ConTrolBlockIndex = Me.GetSelectedHandle(e.Location)
            Me.SetCursor()
            Me.SetInfoPanel()
        End If
        MyBase.OnMouseUp(e)
    End Sub
    ''' <summary>
    ''' Draws the undimmed pixels inside the selection over the dimmed background, then the border
    ''' and the eight handle squares. The panel is repositioned on each repaint while it is visible.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If currRect.IsEmpty Then
            MyBase.OnPaint(e)
        Else
            Dim drawGraphic As Graphics = e.Graphics
            drawGraphic.DrawImage(ScreenImage, currRect, currRect, GraphicsUnit.Pixel)
            Dim p As New Pen(SystemColors.GradientActiveCaption)
            drawGraphic.DrawLine(p, currRect.Left, currRect.Top, currRect.Right, currRect.Top)
            drawGraphic.DrawLine(p, currRect.Left, currRect.Top, currRect.Left, currRect.Bottom)
            drawGraphic.DrawLine(p, currRect.Left, currRect.Bottom, currRect.Right, currRect.Bottom)
            drawGraphic.DrawLine(p, currRect.Right, currRect.Top, currRect.Right, currRect.Bottom)
            p.Dispose()
            Dim b As New SolidBrush(SystemColors.GradientActiveCaption)
            For i As Integer = 1 To 8
                drawGraphic.FillRectangle(b, Me.GetHandleRect(i))
            Next
            b.Dispose()
            If Me.pnlOrder.Visible Then
                SetInfoPanel()
            End If
            MyBase.OnPaint(e)
        End If
    End Sub

    ''' <summary>
    ''' Treats the panel as 644 px wide and keeps it inside the form. For example, X=900 on a
    ''' 1366-wide form gives x=722. The panel goes 40 px above the selection when there is room;
    ''' otherwise it goes 6 px below the selection's top edge.
    ''' </summary>
    Private Sub SetInfoPanel()
        Dim x, y As Integer
        If currRect.X + 644 > Me.Width Then
            x = Me.Width - 644
        Else
            x = currRect.X
        End If
        If currRect.Y - 40 > 0 Then
            y = currRect.Y - 40
        Else
            y = currRect.Y + 6
        End If
        Me.pnlOrder.Location = New Point(x, y)
        Me.pnlOrder.Visible = True
    End Sub

    ''' <summary>
    ''' A right-click with no selection closes the form. A right-click inside a selection keeps it,
    ''' and outside it clears the selection and hides the panel. Cursor.Position is in screen
    ''' coordinates, which match client coordinates on this full-screen form.
    ''' </summary>
    Private Sub ExitForm(ByVal isMouse As Boolean)
        If currRect = Rectangle.Empty Then
            Me.Close()
        Else
            If isMouse And currRect.Contains(Cursor.Position) Then
                Exit Sub
            End If
            currRect = Rectangle.Empty
            Me.pnlOrder.Visible = False
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Maps the share at IP to drive X:. The returned code becomes status, and SetPath's Kind 1
    ''' folders are built on X:.
    ''' </summary>
    Private Function ConnectServer() As Integer
        Dim driveName As String = "X:"

        Return NetW.NetworkConnection.Connect(IP, driveName, userName, userPass)
    End Function
    ''' <summary>
    ''' Builds base\year\month\day, creating each missing level before descending. Month and day are
    ''' not zero-padded, so month 3 gives a folder named "3".
    ''' </summary>
    Sub SetPath()
        Dim ye, mo, da As String
        ye = DateTime.Now.Year.ToString()
        mo = DateTime.Now.Month.ToString()
        da = DateTime.Now.Day.ToString()
        If Kind = 1 Then
            path = "X:\" & ye
        ElseIf Kind = 2 Then
            path = Application.StartupPath & "\Picture\" & ye
        End If
        For i As Integer = 0 To 2
            Select Case i
                Case 0
                    If Not System.IO.Directory.Exists(path) Then
                        System.IO.Directory.CreateDirectory(path)
                        path = path & "\" & mo
                    Else
                        path = path & "\" & mo
                    End If
                Case 1
                    If Not System.IO.Directory.Exists(path) Then
                        System.IO.Directory.CreateDirectory(path)
                        path = path & "\" & da
                    Else
                        path = path & "\" & da
                    End If
                Case 2
                    If Not System.IO.Directory.Exists(path) Then
                        System.IO.Directory.CreateDirectory(path)
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' MAX ignores NULL MInfo values, such as those in Kind 0 rows. If no numbered row exists, the
    ''' result is DBNull, its string is empty, and count becomes 0.
    ''' </summary>
    Sub GetMaxMinfo()
        Dim dt As New DataTable
        dt = DataS("select max(Convert(int ,MInfo)) from MPicture where MID=" & nowMID & "")
        If dt.Rows(0).Item(0).ToString = "" Then
            count = 0
        Else
            count = Convert.ToInt32(dt.Rows(0).Item(0).ToString)
        End If
        dt.Dispose()
    End Sub
    ''' <summary>
    ''' For Kind 1, it fails early unless the drive mapping returned 0. Quotes are doubled before
    ''' the text is put into SQL. On success it sets nowMID and state, and fills the label with
    ''' HName-DName, plus -PName when present.
    ''' </summary>
    Private Function GetOrderInfo(ByVal type As Integer) As Boolean
        If Kind = 1 Then
            If status <> 0 Then
                lbOrderInfo.Text = "(连接远程服务器失败)"
                txtFactureNo.SelectAll()
                Return False
            End If
        End If
        Dim dt As New DataTable
        If type = 0 Then
            dt = DataS("select ID from mechanic where FactureNo='" & Me.txtFactureNo.Text.Replace("'", "''") & "'")
            If dt.Rows.Count = 0 Then
                lbOrderInfo.Text = "(数据库中无此订单号)"
                state = OrderState.未验证
                txtFactureNo.SelectAll()
                Return False
            ElseIf dt.Rows.Count > 1 Then
                Dim fm As New frmSelectNO
                fm.strFNO = Me.txtFactureNo.Text
                Me.TopMost = False
                fm.ShowDialog()
                Me.TopMost = True
                If fm.intResult = 0 Then
                    state = OrderState.未验证
                    dt.Dispose()
                    fm.Dispose()
                    Return False
                End If
                nowMID = fm.intFID
                fm.Dispose()
            Else
                nowMID = dt.Rows(0).Item(0)
            End If
        Else
            ' Customer numbers can repeat, and only the newest row (highest ID) is used.
            dt = DataS("select top 1 ID from mechanic where CustomNum='" & Me.txtCustomNum.Text.Replace("'", "''") & "' order by ID desc")
            If dt.Rows.Count = 0 Then
                lbOrderInfo.Text = "(数据库中无此客户单号)"
                state = OrderState.未验证
                txtCustomNum.SelectAll()
                Return False
            Else
                nowMID = dt.Rows(0).Item(0)
            End If
        End If
        state = OrderState.成功
        dt = DataS("select HName,DName,PName from mechanic where ID=" & nowMID)
        Me.lbOrderInfo.Text = "(" & dt.Rows(0).Item("HName") & "-" & dt.Rows(0).Item("DName")
        If dt.Rows(0).Item("PName").ToString = "" Then
            Me.lbOrderInfo.Text = Me.lbOrderInfo.Text & ")"
        Else
            Me.lbOrderInfo.Text = Me.lbOrderInfo.Text & "-" & dt.Rows(0).Item("PName") & ")"
        End If
        Return True
    End Function
    ''' <summary>
    ''' Kind 0 stores the JPEG bytes as a parameter. The other kinds write a file through SaveImg.
    ''' Both paths then run the optional remark update.
    ''' </summary>
    Private Sub SaveImage()
        If Kind = 0 Then '插入数据库
            Dim ms As New MemoryStream
            Dim bmp As New Bitmap(captureImage)
            bmp.Save(ms, ImageFormat.Jpeg) '将图片流写入MemoryStream对象
            bmp.Dispose()
            ' A VB array bound of Length-1 gives exactly Length bytes.
            Dim buf(ms.Length - 1) As Byte '把MemoryStream对象转换为Byte数组,定义一个缓冲区
            ms.Position = 0 '设置MemoryStream对象的指针为流的开头
            ms.Read(buf, 0, Convert.ToInt32(ms.Length)) '将流读入到字节数组对象中
            ms.Close()
            ms.Dispose()
            Dim sql As String = "insert into MPicture(MID,MPic,MDate,Kind,IsPicture) values( " & nowMID & " ,@imageByte ,getdate()," & Kind & ",1)"
            Dim con As New SqlConnection(dbConn)
            con.Open()
            Dim comm As New SqlCommand(sql, con)
            comm.Parameters.Add(New SqlParameter("@imageByte", buf)) '得到要插入的二进制代码。
            comm.ExecuteNonQuery()
            con.Close()
            comm.Dispose()
            con.Dispose()
        Else
            SaveImg()
        End If

        If isAutoAdd > 0 Then
            Dim remark As String = GetFirstRecord("select Remark from Mechanic where ID=" & nowMID & "", 0, 0)
            ' The marker is appended only when it is absent, so repeated saves for one order do
            ' not add it again.
            If remark.IndexOf("有照片") < 0 Then
                executeSQL("update mechanic set remark=isnull(remark,'')+'有照片' where ID=" & nowMID & "")
            End If
        End If
    End Sub

    Dim savePath As String
    ''' <summary>
    ''' The file name is order number-MID-sequence. For example, a highest MInfo of 4 gives sequence
    ''' 5 and "...-5.jpg". When the lookup was by customer number, txtFactureNo is empty and the
    ''' name starts with "-".
    ''' </summary>
    Sub SaveImg()
        GetMaxMinfo()
        count += 1
        savePath = path & "\" & txtFactureNo.Text & "-" & nowMID & "-" & count & ".jpg"
        captureImage.Save(savePath, ImageFormat.Jpeg)
        ' For Kind 2 the stored path is made relative to the startup folder. Mid is 1-based, so +2
        ' skips the folder and its backslash: a startup path of length 6 leaves "Picture\...".
        ' Kind 1 stores the full X: path.
        If Kind = 2 Then
            savePath = Mid(savePath, Application.StartupPath.Length + 2)
        End If
        executeSQL("insert into MPicture(MID,MInfo,MDate,FNO,Kind,IsPicture) values( " & nowMID & "," & count & " ,getdate(),'" & savePath.Replace("'", "''") & "'," & Kind & ",1)")
    End Sub
End Class
