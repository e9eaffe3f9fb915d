''' <summary>
''' A picture viewer form that shows curImage scaled and centred, and lets the user pan it, zoom it
''' in 10% steps, measure a line between two points, view a colour-transformed copy through an
''' 80-pixel square lens, and save it as BMP. The toolbar picks the mode by pushing one of three
''' toggle buttons, and the mouse handlers branch on which one is pushed. intPicX, intPicY,
''' intPicWidth and intPicHeight hold the on-screen image rectangle; PaintPic, zoom and panning
''' write it, and Paint, IsOn and IsIn read it. intPreX and intPreY are shared: they hold the image
''' origin while panning and the lens corner while highlighting. curImage must be assigned before
''' the form loads.
''' </summary>
Public Class frmPicEdit
    Inherits System.Windows.Forms.Form

#Region "用于缩放和记录编辑数据"
    Dim picEle() As picElement
    Structure picElement
        Dim xs As Integer   '绘图起点坐标
        Dim ys As Integer
        Dim xe As Integer   '绘图终点坐标
        Dim ye As Integer
        Dim EleKind As Integer '标明当前是那种图形,0为直线，1为矩形，2为圆
        Dim EleColor As Color  '标明图形的颜色
    End Structure
    ''' <summary>
    ''' Untyped (Object) start point of a ruler line, written by the MouseDown handlers of both
    ''' picTools and the form and read by their MouseMove and MouseUp handlers.
    ''' </summary>
    Dim xd
    Dim yd
    Dim xu
    Dim yu
    Dim pk
    Dim ps
    ''' <summary>
    ''' Position of picTools at the moment the button went down, so a drag offsets from a fixed
    ''' origin instead of adding up each move's delta.
    ''' </summary>
    Dim intPicL As Integer
    Dim intPicT As Integer
    Dim x1 As Integer
    Dim y1 As Integer
    Dim x2 As Integer
    Dim y2 As Integer
    Dim IsToolsPressed As Boolean
    Public imagepen
    Public newbit
    Public changiamge
    Public mpen
#End Region

#Region "窗体用变量定义"
    ''' <summary>
    ''' These four fields give the displayed image rectangle in form client coordinates; intPicWidth
    ''' and intPicHeight differ from the original size after fitting or zooming.
    ''' </summary>
    Dim intPicX As Integer   '图片左上的x坐标
    Dim intPicY As Integer   '图片左上的y坐标
    Dim intPicWidth As Integer '图片宽
    Dim intPicHeight As Integer    '图片高
    ''' <summary>
    ''' Original pixel size, used to rescale when fitting and to map screen points back to source
    ''' pixels for the lens.
    ''' </summary>
    Dim intOranWidth As Integer    '图片初始宽
    Dim intOranHeight As Integer   '图片初始高
    Dim IsMove As Boolean = False  '用于标记是否拖动鼠标
    Dim intDownX As Integer    '鼠标按下时，记录下的原始x坐标
    Dim intDownY As Integer    '鼠标按下时，记录下的原始y坐标
    Dim intPreX As Integer     '移动时实时取得的搜标y坐标
    Dim intPreY As Integer     '移动时实时取得的搜标y坐标
    Dim intLightX As Integer   '高亮显示区域的x坐标
    Dim intLightY As Integer   '高亮显示区域的y坐标
    Public curImage As Image '用于传递的，当前窗口应显示的原始大小图片
    Dim lightedImage As Image '继承自frmMain，用于高亮的图片
    ''' <summary>
    ''' Makes the costly per-pixel highlight pass run only the first time the highlight button is
    ''' pushed; later pushes reuse lightedImage.
    ''' </summary>
    Dim IsFirst As Boolean = True
#End Region

#Region "构造函数"
    Sub New()
        MyBase.New()
        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' Double buffering with user painting lets the repeated Invalidate calls during panning
        ' and lens moves repaint without visible flicker.
        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.UserPaint Or _
                    ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub
#End Region

#Region "窗体载入"
    ''' <summary>
    ''' Any failure, such as curImage being Nothing, is logged and the form closes instead of
    ''' showing a broken view.
    ''' </summary>
    Private Sub frmPicEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '窗体载入时，初始化应有的参数，图片位置大小等
        Try
            IsToolsPressed = False
            intPicWidth = curImage.Width
            intPicHeight = curImage.Height
            intOranWidth = curImage.Width
            intOranHeight = curImage.Height
            ' PaintPic reads intPicWidth and intPicHeight as the starting size, so they must hold
            ' the original size before this call.
            PaintPic()
            '使窗体悬空在鼠标移动工具下，以解决由于窗体较大引起的闪现问题
            pnlPosition.Visible = False
            picCopy.Visible = False
        Catch ex As Exception
            WriteErrLogFile("frmPicEdit", "frmPicEdit_Load", Err.Description)
            Me.Close()
        End Try
    End Sub
#End Region

#Region "工具栏按钮Click事件"
    Private Sub tlbPic_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbPic.ButtonClick
        Try
            ' Buttons are told apart by ImageIndex, so their image order in the toolbar fixes the
            ' meaning of each case.
            Select Case e.Button.ImageIndex
                Case 0 '鼠标移动
                    If tlbMouse.Pushed = True Then
                        tlbRuler.Pushed = False
                        tlbLight.Pushed = False
                        Me.Cursor = Cursors.Hand
                    Else
                        Me.Cursor = Cursors.Arrow
                    End If
                Case 1 '测算距离
                    If tlbRuler.Pushed = True Then
                        tlbMouse.Pushed = False
                        tlbLight.Pushed = False
                        Me.Cursor = Cursors.Cross
                    Else
                        Me.Cursor = Cursors.Arrow
                    End If

                Case 2 '高亮显示
                    If tlbLight.Pushed = True Then
                        tlbMouse.Pushed = False
                        tlbRuler.Pushed = False
                        If IsFirst = True Then
                            Light()
                            IsFirst = False
                        End If
                    End If
                    ' The cross cursor is set whether or not the highlight button ended up pushed.
                    Me.Cursor = Cursors.Cross
                Case 3 '放大
                    ' Zooming keeps the centre fixed: for a 400-pixel width, x moves left by 20
                    ' and the width becomes 440, growing 20 on each side. Results are rounded back
                    ' to Integer.
                    intPicX = intPicX - intPicWidth * 0.05
                    intPicY = intPicY - intPicHeight * 0.05
                    intPicWidth = intPicWidth * 1.1
                    intPicHeight = intPicHeight * 1.1
                    Me.Invalidate()
                Case 4 '缩小
                    ' Shrinking is the mirror case: a 400-pixel width moves right by 20 and
                    ' becomes 360. Repeated steps do not undo each other exactly, because 1.1 ×
                    ' 0.9 is 0.99 and each result is rounded.
                    intPicX = intPicX + intPicWidth * 0.05
                    intPicY = intPicY + intPicHeight * 0.05
                    intPicWidth = intPicWidth * 0.9
                    intPicHeight = intPicHeight * 0.9
                    Me.Invalidate()
                Case 5 '另存图片
                    Me.Cursor = Cursors.Default
                    sfdPic.Filter = "bmp文件(*.bmp)|*.bmp"
                    ' A cancelled dialog or an empty file name falls into the empty branch, and
                    ' nothing is written.
                    If sfdPic.ShowDialog() <> DialogResult.OK OrElse sfdPic.FileName = "" Then
                    Else
                        Dim objbit As New Bitmap(curImage)
                        Dim newbit As Bitmap = Nothing
                        Dim fs As System.IO.FileStream = Nothing
                        Try
                            ' The image is copied through a GDI bitmap handle into a fresh Bitmap
                            ' and written as BMP; the Finally block closes the stream and disposes
                            ' both bitmaps even when the save throws.
                            newbit = Bitmap.FromHbitmap(objbit.GetHbitmap())
                            fs = New System.IO.FileStream(sfdPic.FileName, IO.FileMode.Create)
                            newbit.Save(fs, System.Drawing.Imaging.ImageFormat.Bmp)
                        Finally
                            If fs IsNot Nothing Then fs.Close()
                            If newbit IsNot Nothing Then newbit.Dispose()
                            objbit.Dispose()
                        End Try
                    End If
                Case 6 '关闭
                    Me.Close()
            End Select
        Catch ex As Exception
            WriteErrLogFile("frmPicEdit", "tlbPic_ButtonClick", Err.Description)
        End Try


    End Sub
#End Region

#Region "用于测算距离"
#Region "记录原始位置"
    Private Sub picTools_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTools.MouseDown
        If e.Button = MouseButtons.Left Then
            xd = e.X
            yd = e.Y
            If tlbMouse.Pushed = True Then
                intPicL = picTools.Left
                intPicT = picTools.Top
            End If

        End If
        ' Set for any mouse button, while the start point is recorded only for the left one.
        IsToolsPressed = True
    End Sub
#End Region

#Region "移动鼠标画线"
    Private Sub picTools_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTools.MouseMove
        If IsToolsPressed = True Then
            If tlbRuler.Pushed = True Then
                Dim pkk As Pen
                pkk = New Pen(Color.Gray)
                Dim g = picTools.CreateGraphics
                ' Refresh repaints picTools first and erases the previous rubber-band line, so
                ' only the current gray line remains; swapping the order would leave trails.
                picTools.Refresh()
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.DrawLine(pkk, xd, yd, e.X, e.Y)
                pkk.Dispose()
                g.Dispose()
            End If
            If tlbMouse.Pushed = True Then
                ' Dragging left only moves the tool while its right edge still sticks out past the
                ' panel, and dragging right only while its left edge is left of the panel, so the
                ' tool can pan but not drift off the visible area.
                If e.X - xd < 0 Then
                    If picTools.Left + picTools.Width > pnlPosition.Left + pnlPosition.Width Then
                        picTools.Left = intPicL - (xd - e.X)
                    End If
                ElseIf e.X - xd > 0 Then
                    If picTools.Left < pnlPosition.Left Then
                        picTools.Left = intPicL + (e.X - xd)
                    End If

                End If
                If e.Y - yd < 0 Then
                    If picTools.Top + picTools.Height > pnlPosition.Top + pnlPosition.Height Then
                        picTools.Top = intPicT - (yd - e.Y)
                    End If
                ElseIf e.Y - yd > 0 Then
                    If picTools.Top < pnlPosition.Top Then
                        picTools.Top = intPicT + (e.Y - yd)
                    End If

                End If
            End If
        End If
    End Sub
#End Region

#End Region

#Region "工具移动时"
    ''' <summary>
    ''' Each size change re-centres the tool in pnlPosition. Panning is enabled only when the tool
    ''' is larger than the panel in some direction; otherwise the pan button is released.
    ''' </summary>
    Private Sub picTools_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTools.SizeChanged

        Try

            '长宽变化时，重新设置当前矩形在画布中的位置
            picTools.Left = (pnlPosition.Width - picTools.Width) / 2
            picTools.Top = (pnlPosition.Height - picTools.Height) / 2
            If picTools.Width > pnlPosition.Width Or picTools.Height > pnlPosition.Height Then
                tlbMouse.Enabled = True
            Else
                tlbMouse.Pushed = False
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "工具被拖动时使工具永远在画布之内"
    ''' <summary>
    ''' Clamps a moved tool that is wider or taller than the panel so that no gap opens between its
    ''' edges and the panel's edges. The vertical checks are offset by 41 pixels, while the
    ''' horizontal ones use no offset.
    ''' </summary>
    Private Sub picTools_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTools.Move

        Try
            '宽度大于画布时
            If picTools.Width > pnlPosition.Width Then
                If picTools.Left > pnlPosition.Left Then
                    '使移动到画布外的当前矩形向里移动
                    picTools.Left = pnlPosition.Left
                End If
                If picTools.Left + picTools.Width < pnlPosition.Left + pnlPosition.Width Then
                    '使移动到画布外的当前矩形向里移动
                    picTools.Left = pnlPosition.Left + pnlPosition.Width - picTools.Width
                End If


            End If

            '高度大于画布时
            If picTools.Height > pnlPosition.Height Then
                If picTools.Top + 41 > pnlPosition.Top Then
                    '使移动到画布外的当前矩形向里移动
                    picTools.Top = pnlPosition.Top - 41
                End If
                If picTools.Top + picTools.Height < pnlPosition.Top + pnlPosition.Height - 41 Then
                    '使移动到画布外的当前矩形向里移动
                    picTools.Top = pnlPosition.Top + pnlPosition.Height - picTools.Height - 41
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "窗体重绘"
    ''' <summary>
    ''' Fits the image into the form below the caption bar and the 41-pixel band. When it overflows
    ''' one way, the overflowing side is set to the form size minus 10 and the other side is scaled
    ''' in proportion. Example: a form 800×600 with a 23-pixel caption and a 1000×300 image gives x
    ''' = -100 and y = 118, so the width becomes 790, the height 237, x becomes 5 and y 150. Adding
    ''' 37 gives 187.
    ''' </summary>
    Private Function PaintPic()
        Dim CaptionHeight As Integer
        CaptionHeight = System.Windows.Forms.SystemInformation.CaptionHeight '获取窗体头高度

        '将图片位置设置于窗体中央
        intPicX = (Me.Width - intPicWidth) / 2
        intPicY = (Me.Height - 41 - CaptionHeight - intPicHeight) / 2
        '如果x小于0不而y大于0.，说明图片宽过大，让图片适合窗体
        If intPicX < 0 And intPicY >= 0 Then
            intPicWidth = Me.Width - 10
            ' The scaling divides by the original size, so this fit is only proportional while
            ' intPicHeight still holds the original height, as it does on the call from Load.
            intPicHeight = (intPicHeight * intPicWidth) / intOranWidth
            intPicX = (Me.Width - intPicWidth) / 2
            intPicY = (Me.Height - 41 - CaptionHeight - intPicHeight) / 2
        ElseIf intPicX >= 0 And intPicY < 0 Then
            intPicHeight = Me.Height - 41 - CaptionHeight - 10
            intPicWidth = (intPicWidth * intPicHeight) / intOranHeight
            intPicX = (Me.Width - intPicWidth) / 2
            intPicY = (Me.Height - 41 - CaptionHeight - intPicHeight) / 2
        ElseIf intPicX < 0 And intPicY < 0 Then
            ' When both sides overflow, the one with the larger image-to-form ratio decides which
            ' dimension is fitted to the form.
            If intPicWidth / Me.Width > intPicHeight / Me.Height Then
                intPicWidth = Me.Width - 10
                intPicHeight = (intPicHeight * intPicWidth) / intOranWidth
                intPicX = (Me.Width - intPicWidth) / 2
                intPicY = (Me.Height - 41 - CaptionHeight - intPicHeight) / 2
            Else
                intPicHeight = Me.Height - 41 - CaptionHeight - 10
                intPicWidth = (intPicWidth * intPicHeight) / intOranHeight
                intPicX = (Me.Width - intPicWidth) / 2
                intPicY = (Me.Height - 41 - CaptionHeight - intPicHeight) / 2
            End If
        End If
        ' Moves the picture down by 37 pixels in form coordinates after centring.
        intPicY = intPicY + 37
    End Function
#End Region

#Region "判断鼠标是否在图片上"
    ''' <summary>
    ''' The test is strict on every edge, so a point lying exactly on the border counts as outside
    ''' the image.
    ''' </summary>
    Private Function IsOn(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim Result As Boolean = False
        If x > intPicX And x < (intPicX + intPicWidth) And y > intPicY And y < (intPicY + intPicHeight) Then
            Result = True
        Else
            Result = False
        End If
        Return Result
    End Function
#End Region

#Region "判断工具是否在图片中"
    Private Function IsIn(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim Result As Boolean = False
        ' True only when the whole 80×80 lens starting at (x, y) lies inside the displayed image,
        ' which stops the lens from sampling beyond the source.
        If x < intPicX Or y < intPicY Or x + 80 > intPicX + intPicWidth Or y + 80 > intPicY + intPicHeight Then
            Result = False
        Else
            Result = True
        End If
        Return Result
    End Function
#End Region

#Region "位图处理"
    Private Function Light()
        Me.Cursor = Cursors.WaitCursor

        Dim bit As Bitmap
        ' curImage is written to abc.bmp in the working directory and read back, so the pixel loop
        ' works on a Bitmap loaded from that file; any earlier file of that name is deleted first.
        If System.IO.File.Exists("abc.bmp") = True Then
            System.IO.File.Delete("abc.bmp")
        End If
        SavePic(curImage, "abc.bmp")

        Dim fileinfo As New System.IO.FileInfo("abc.bmp")
        Dim myopenFile As System.IO.FileStream = fileinfo.Open(System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
        Dim kk As Image = Nothing
        Try
            If fileinfo.Length > 0 Then

                Dim buffer(fileinfo.Length - 1) As Byte
                myopenFile.Read(buffer, 0, fileinfo.Length)
            End If

            ' The stream is rewound after the read into buffer, so Bitmap.FromStream decodes from
            ' the start of the file.
            myopenFile.Position = 0
            kk = Bitmap.FromStream(myopenFile)
        Finally
            myopenFile.Close()
        End Try
        bit = kk
        Dim i As Integer, j As Integer
        Dim x
        Dim H As Integer = bit.Height
        Dim W As Integer = bit.Width
        ' Each pixel's colour is replaced with one computed from its hex ARGB name subtracted from
        ' &HFFFFFFFF. Only the last eight hex digits of the result are kept to form the new ARGB
        ' value. GetPixel and SetPixel make this cost grow with width × height.
        For i = 0 To W - 1
            For j = 0 To H - 1
                Dim rgb As Color = bit.GetPixel(i, j)
                '取得当前处理的象素的颜色
                x = rgb.Name
                x = "&H" & x
                x = Hex(&HFFFFFFFF - x)
                x = CStr(x).Substring(8, 8)
                x = "&H" & x
                bit.SetPixel(i, j, Color.FromArgb(x))
                '将处理后的颜色值赋给当前象素
            Next
        Next
        lightedImage = bit
        Me.Cursor = Cursors.Default
    End Function
#End Region

#Region "绘图"
    Private Sub frmPicEdit_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        '画图片
        e.Graphics.DrawImage(curImage, intPicX, intPicY, intPicWidth, intPicHeight)
        '画工具
        If tlbLight.Pushed = True AndAlso lightedImage IsNot Nothing Then
            ' The lens is drawn only when it fits entirely inside the image. Its source rectangle
            ' maps screen offsets back to original pixels. Example: with a 1000-pixel-wide
            ' original shown 500 wide, a lens 100 pixels right of intPicX reads from source x 200
            ' across 160 source pixels. The highlighted copy therefore appears at the same scale
            ' as, and over, the picture beneath.
            If IsIn(intPreX, intPreY) = True Then
                Dim r As New Rectangle(intPreX, intPreY, 80, 80)
                e.Graphics.DrawImage(lightedImage, r, CSng((intPreX - intPicX) * intOranWidth / intPicWidth), _
                                                  CSng((intPreY - intPicY) * intOranHeight / intPicHeight), _
                                                   CSng(80 * intOranWidth / intPicWidth), _
                                                   CSng(80 * intOranHeight / intPicHeight), GraphicsUnit.Pixel)
            End If
        End If
    End Sub
#End Region

#Region "鼠标按下"
    Private Sub frmPicEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A press outside the image does not set IsMove, so neither panning nor measuring
            ' starts.
            If IsOn(e.X, e.Y) Then
                IsMove = True
                If tlbMouse.Pushed Then
                    intDownX = e.X
                    intDownY = e.Y
                    ' The image origin at press time is kept so that MouseMove can set the new
                    ' origin as this origin plus the total mouse offset.
                    intPreX = intPicX
                    intPreY = intPicY
                End If
                If tlbRuler.Pushed Then
                    xd = e.X
                    yd = e.Y
                End If
            End If
        End If

    End Sub
#End Region

#Region "鼠标移动"
    Private Sub frmPicEdit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Try
            Cursor.Show()
            If IsMove Then
                If tlbMouse.Pushed Then
                    ' Example: an origin of 50 with the press at 200 and the mouse now at 230
                    ' gives a new x of 80.
                    intPicX = intPreX - (intDownX - e.X)
                    intPicY = intPreY - (intDownY - e.Y)
                    Me.Invalidate()
                End If
                If tlbRuler.Pushed Then
                    Dim pkk As Pen
                    pkk = New Pen(Color.Gray)
                    Dim g = Me.CreateGraphics
                    ' Drawing through CreateGraphics does not persist, so the synchronous Refresh
                    ' first clears the last gray line before the new one is drawn.
                    Me.Refresh()
                    g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    g.DrawLine(pkk, xd, yd, e.X, e.Y)
                    pkk.Dispose()
                    g.Dispose()
                End If
            End If
            ' The lens follows the mouse whether or not a button is down; each move repaints so
            ' Paint can draw it at the new corner.
            If tlbLight.Pushed Then
                intPreX = e.X
                intPreY = e.Y
                Me.Invalidate()
            End If
        Catch ex As Exception
            WriteErrLogFile("frmPicEdit", "frmPicEdit_MouseMove", Err.Description)
        End Try
    End Sub
#End Region

#Region "鼠标弹起"
    Private Sub frmPicEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If IsMove Then '由鼠标按下则开始可用，鼠标弹起就不能用了
            If tlbRuler.Pushed Then
                Dim pk As Pen
                ' The final red line goes straight onto the form surface and vanishes at the next
                ' repaint, for example the next zoom or pan.
                pk = New Pen(Color.Red)
                Dim g = Me.CreateGraphics
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.DrawLine(pk, xd, yd, e.X, e.Y)
                pk.Dispose()
                g.Dispose()
                Dim jl As Integer
                ' Pythagorean length in form pixels, rounded to Integer: a drag of 3 across and 4
                ' down gives 5.
                jl = Math.Sqrt(Math.Abs(e.X - xd) * Math.Abs(e.X - xd) + Math.Abs(e.Y - yd) * Math.Abs(e.Y - yd))
            End If
        End If
        IsMove = False '无论如何，鼠标弹起都不再允许拖动
    End Sub
#End Region


End Class
