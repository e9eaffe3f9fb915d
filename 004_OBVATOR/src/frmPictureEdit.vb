' Shows the pictures stored for one record, taken either from MPicture rows or from
' OrderAttachment rows, as a thumbnail list, and draws the selected picture straight onto the
' form. Load fills ListView1 and ImageList1, loads one full image into curImage, and calls
' PaintPic, which fits it to the form and fills ComboBox1 with preset widths. Paint draws curImage
' at the shared fields intPicX, intPicY, intPicWidth and intPicHeight. Dragging, zoom, rotation
' and list clicks change only those fields or curImage and then invalidate the form. Callers set
' nowMID, IsOrderAttach and, if needed, picID, MIDInfo and Status before the form loads, because
' Load reads them.
Imports System.Drawing.Printing
Public Class frmPictureEdit
    ''' <summary>
    ''' Record key for the list queries: it matches MID in MPicture or OrderId in OrderAttachment,
    ''' depending on IsOrderAttach.
    ''' </summary>
    Public nowMID As Integer
    ''' <summary>
    ''' ID of the picture to show first; 0 means show the first thumbnail in the list.
    ''' </summary>
    Public picID As Integer = 0
    ''' <summary>
    ''' Read only when an MPicture row holds an absolute path; a nonzero value stops GetImageList
    ''' with a message.
    ''' </summary>
    Public Status As Integer
    Public MIDInfo As String
    ''' <summary>
    ''' Chooses the source: False uses MPicture through GetImageList and GetCurImage, True uses
    ''' OrderAttachment through the two attachment loaders.
    ''' </summary>
    Public IsOrderAttach As Boolean = False

    ''' <summary>
    ''' The full-size image that is painted, rotated, saved and printed; it is replaced on each
    ''' selection.
    ''' </summary>
    Dim curImage As Image
    Dim intPicX As Integer          '图片左上角的x坐标
    Dim intPicY As Integer          '图片左上角的y坐标
    Dim intPicWidth As Integer      '图片的实际宽度
    Dim intPicHeight As Integer     '图片的实际高度
    ''' <summary>
    ''' PaintPic resets these from curImage every time, so after a rotation they hold the rotated
    ''' dimensions that ComboBox1_TextChanged scales from.
    ''' </summary>
    Dim intOranWidth As Integer     '图片的原始宽度
    Dim intOranHeight As Integer    '图片的原始高度

    ''' <summary>
    ''' Pointer position at the left press; MouseMove measures the drag from here.
    ''' </summary>
    Dim intDownX As Integer
    Dim intDownY As Integer
    ''' <summary>
    ''' Image position at the press, so each move is computed from a fixed start rather than added
    ''' up step by step.
    ''' </summary>
    Dim intPreX As Integer
    Dim intPreY As Integer

    ''' <summary>
    ''' Set to 1 at the end of the first MouseMove, so the panel show/hide logic is skipped on that
    ''' first event.
    ''' </summary>
    Dim state As Integer
    ''' <summary>
    ''' True from a left press inside the image until any mouse button is released.
    ''' </summary>
    Dim isMove As Boolean
   
    Private Sub frmPictureEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Alpha 100 of 255 makes the menu panel semi-transparent black over the picture.
            pnlMenu.BackColor = Color.FromArgb(100, Color.Black)

            If IsOrderAttach = False Then
                Me.Text = Me.Text & "-" & MIDInfo
                GetImageList()
            Else
                GetImageListFromOrderAttachment()
            End If

            ' Item Name holds the row ID as text, so this assignment converts it to Integer.
            If picID = 0 And ListView1.Items.Count > 0 Then
                picID = ListView1.Items(0).Name
            End If
            ' With an empty list, picID stays 0, curImage stays Nothing and Paint draws nothing.
            If picID <> 0 Then
                If IsOrderAttach = False Then
                    GetCurImage(picID)
                Else
                    GetCureImageFromOrderAttachment(picID)
                End If

                ' PaintPic reads curImage's size, so it has to run after the image is loaded.
                PaintPic()
                Me.Invalidate()
            End If

        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPictureEdit", "PictureEdit_Load", Err.Description)
        End Try
    End Sub

    '绘画当前指定的图片
    Private Sub frmPictureEdit_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            If Not IsNothing(curImage) Then
                ' Draws scaled to the current display size rather than at the image's own size.
                e.Graphics.DrawImage(curImage, intPicX, intPicY, intPicWidth, intPicHeight)
            End If

        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("PictureEdit", "PictureEdit_Paint", Err.Description)
        End Try
    End Sub
    '移动鼠标后 鼠标事件
    Private Sub frmPictureEdit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Try
            '拖动图片
            If isMove = True Then
                ' New position is the start position plus how far the pointer has moved; for
                ' example, an image at 50 pressed at x 200 with the pointer now at 230 moves to 50
                ' - (200 - 230) = 80.
                intPicX = intPreX - (intDownX - e.X)
                intPicY = intPreY - (intDownY - e.Y)

                Me.Invalidate()
            End If
            '移动鼠标后判断是否显示项目列表和菜单
            If state = 1 And isMove = False Then
                '根据当前鼠标的位置实现菜单的隐藏和显示
                If e.X <= GroupBox1.Width Then
                    ' The pointer is inside a left strip as wide as GroupBox1, so the thumbnail
                    ' list shows and the menu hides.
                    GroupBox1.Visible = True
                    pnlMenu.Visible = False
                    ListView1.Focus()
                Else
                    GroupBox1.Visible = False
                    '显示菜单
                    If e.Y >= Me.Height - SystemInformation.CaptionHeight - pnlMenu.Height - 10 Then
                        ' The pointer is within the panel height plus 10 pixels of the bottom; the
                        ' bottom is estimated as form height minus caption height.
                        pnlMenu.Visible = True
                        pnlMenu.Focus()
                    Else
                        pnlMenu.Visible = False
                        ComboBox1.Focus()
                    End If
                End If
            End If
            ' Set after the check so the first move event after load never toggles the panels.
            state = 1

        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPictureEdit", "PictureEdit_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmPictureEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Try
            If e.Button = MouseButtons.Left Then
                '点击的区域是图片
                If e.X > intPicX And e.X < (intPicX + intPicWidth) And e.Y > intPicY And e.Y < (intPicY + intPicHeight) Then
                    ' A drag starts only when the press falls strictly inside the drawn rectangle,
                    ' so clicks on its edges or outside it do nothing.
                    isMove = True
                    Me.Cursor = Cursors.Hand
                    intDownX = e.X
                    intDownY = e.Y
                    intPreX = intPicX
                    intPreY = intPicY
                End If
            End If

        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPictureEdit", "frmPictureEdit_MouseDown", Err.Description)
        End Try
    End Sub

    Private Sub frmPictureEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Try
            ' Any button release ends the drag and restores the cursor, even when no drag had
            ' started.
            isMove = False
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPictureEdit", "frmPictureEdit_MouseUp", Err.Description)
        End Try
    End Sub

   
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer

        Try
            ' Leaves i at the index of the first selected thumbnail.
            For i = 0 To ListView1.Items.Count - 1
                If (ListView1.Items(i).Selected) Then
                    Exit For
                End If
            Next

            '获取当前选中图片
            If IsOrderAttach = False Then
                ' The item Name holds the row ID text, which the Integer parameter converts.
                GetCurImage(ListView1.Items(i).Name)
            Else
                GetCureImageFromOrderAttachment(ListView1.Items(i).Name)
            End If

            PaintPic()
            Me.Invalidate()
        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPictureEdit", "ListView1_Click", Err.Description)
        End Try
    End Sub

    '通过输入使图片显示大小进行缩放
    Private Sub ComboBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged
        Dim curCapHei As Integer

        Try
            ' The caption height is taken off so the vertical centring uses the area below the
            ' title bar.
            curCapHei = SystemInformation.CaptionHeight

            ' The new height is scaled from the original size, so the
            ' aspect ratio is kept. For example, 800x600 with 400 entered gives a height of
            ' 400*600/800 = 300. Text that is not a number throws and lands in the Catch.
            intPicHeight = ComboBox1.Text * intOranHeight / intOranWidth
            intPicWidth = ComboBox1.Text

            '设置坐标值
            intPicX = (Me.Width - intPicWidth) / 2
            ' Centres the image with the new size; the extra 4 shifts it 4 pixels up.
            intPicY = (Me.Height - curCapHei - intPicHeight) / 2 - 4

            Me.Invalidate()
        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPictureEdit", "ComboBox1_TextChanged", Err.Description)
        End Try
    End Sub

    '菜单--保存
    Private Sub 保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存ToolStripMenuItem.Click
        saveImage.Filter = "图像类型(*.jpg)|*.jpg|" & _
                           "图像类型(*.bmp)|*.bmp|" & _
                           "图像类型(*.png)|*.png|" & _
                           "图像类型(*.gif)|*.gif|" & _
                           "图像类型(*.tif)|*.tif|" & _
                           "图像类型(*.wmf)|*.wmf"
        ' Saves only when an image is loaded and the dialog returns OK with a file name.
        If Not IsNothing(curImage) AndAlso saveImage.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso saveImage.FileName <> "" Then
            curImage.Save(saveImage.FileName)
        End If
    End Sub

    Private Sub 顺时针旋转ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 顺时针旋转ToolStripMenuItem.Click
        Try
            If Not IsNothing(curImage) Then
                ' RotateFlip turns a copy of curImage, which then takes its place: libgdiplus crashes
                ' turning an image it has already drawn. The menu items and the two buttons share
                ' this same behaviour.
                curImage = CType(curImage.Clone(), Image)
                ' A 90 degree clockwise turn swaps width and height, so PaintPic has to fit the
                ' image again.
                curImage.RotateFlip(RotateFlipType.Rotate90FlipNone)

                ' PaintPic resets the size to fit the form and rebuilds the zoom list, so any zoom
                ' chosen earlier is dropped.
                PaintPic()
                Me.Invalidate()
            End If

        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPictureEdit", "顺时针旋转ToolStripMenuItem_Click", Err.Description)
        End Try
    End Sub

    Private Sub 逆时针旋转ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 逆时针旋转ToolStripMenuItem.Click
        Try
            If Not IsNothing(curImage) Then
                curImage = CType(curImage.Clone(), Image)
                ' Rotate270 turns the image 90 degrees counter-clockwise.
                curImage.RotateFlip(RotateFlipType.Rotate270FlipNone)

                PaintPic()
                Me.Invalidate()
            End If

        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPictureEdit", "逆时针旋转ToolStripMenuItem_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the counter-clockwise menu item; btnRight does the same as the clockwise
    ''' item.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        Try
            If Not IsNothing(curImage) Then
                curImage = CType(curImage.Clone(), Image)
                curImage.RotateFlip(RotateFlipType.Rotate270FlipNone)

                PaintPic()
                Me.Invalidate()
            End If

        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPictureEdit", "btnLeft_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        Try
            If Not IsNothing(curImage) Then
                curImage = CType(curImage.Clone(), Image)
                curImage.RotateFlip(RotateFlipType.Rotate90FlipNone)

                PaintPic()
                Me.Invalidate()
            End If

        Catch ex As Exception
            MsgBox("发生错误！" & "错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPictureEdit", "btnLeft_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one MPicture row by ID into curImage. If FNO (column 3) is null, the bytes come from
    ''' MPic (column 2). Otherwise FNO is a path: it is taken as relative to the startup folder when
    ''' it begins with "Picture" and as absolute otherwise. Row 0 is read directly, so a row with
    ''' this ID is expected to exist.
    ''' </summary>
    Private Sub GetCurImage(ByVal ID As Integer)
        Dim dt As DataTable
        Dim Buffer() As Byte
        Dim mStream As System.IO.MemoryStream
        Dim MPicture As System.IO.FileStream
        Dim BufferLen As Integer
        Dim tempbyt() As Byte
        Dim FileStr As String

        dt = DataS("select ID,MID,MPic,FNO,Kind from MPicture Where ID=" & ID & "")

        '判断照片的属性
        If IsDBNull(dt.Rows(0).Item(3)) = True Then
            '照片存在图片库中
            Buffer = dt.Rows(0).Item(2)
            mStream = New System.IO.MemoryStream()
            ' UBound + 1 is the array length, so the whole buffer is written.
            mStream.Write(Buffer, 0, UBound(Buffer) + 1)
            ' The stream is left open, because an Image made with Image.FromStream needs its
            ' stream to stay open for the image's lifetime.
            curImage = Image.FromStream(mStream)
        Else
            '照片存在本地文件夹中,首先判断是绝对路径还是相对路径
            If InStr(dt.Rows(0).Item(3), "Picture") <> 1 Then
                MPicture = New System.IO.FileStream(dt.Rows(0).Item(3), System.IO.FileMode.Open, System.IO.FileAccess.Read)
                '绝对路径
                BufferLen = MPicture.Length
                ' ReDim with BufferLen as the upper bound gives BufferLen + 1 bytes, one zero byte
                ' past the file contents.
                ReDim tempbyt(BufferLen)
                MPicture.Read(tempbyt, 0, BufferLen)
                MPicture.Close()
                MPicture.Dispose()

                ' The file is read into memory and closed first, so the image uses a memory stream
                ' and the file stays unlocked while it is shown.
                mStream = New System.IO.MemoryStream(tempbyt)
                curImage = Image.FromStream(mStream)
            Else
                '相对路径
                FileStr = Application.StartupPath & "\" & dt.Rows(0).Item(3)
                MPicture = New System.IO.FileStream(FileStr, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                BufferLen = MPicture.Length
                ReDim tempbyt(BufferLen)
                MPicture.Read(tempbyt, 0, BufferLen)
                MPicture.Close()
                MPicture.Dispose()

                mStream = New System.IO.MemoryStream(tempbyt)
                curImage = Image.FromStream(mStream)
            End If
        End If

        dt.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the Data bytes of one OrderAttachment row; if no row matches, curImage keeps its
    ''' previous image.
    ''' </summary>
    Private Sub GetCureImageFromOrderAttachment(ByVal ID As Integer)
        Dim Buffer() As Byte
        Dim mStream As System.IO.MemoryStream

        Dim Dt As DataTable
        Dt = DataS("select Data from OrderAttachment where Id =" & ID & "")
        If Dt.Rows.Count > 0 Then
            Buffer = Dt.Rows(0).Item(0)
            mStream = New System.IO.MemoryStream()
            mStream.Write(Buffer, 0, UBound(Buffer) + 1)
            curImage = Image.FromStream(mStream)
        End If
        Dt.Dispose()
    End Sub

    '重新布置图片打印
    Private Sub PaintPic()
        Dim curCapHei As Integer
        curCapHei = SystemInformation.CaptionHeight

        ' The image starts at its natural size and is centred; a negative offset below means it
        ' overflows the form on that side.
        intPicWidth = curImage.Width
        intPicHeight = curImage.Height
        intOranWidth = curImage.Width
        intOranHeight = curImage.Height
        intPicX = (Me.Width - intPicWidth) * 1 / 2
        intPicY = (Me.Height - curCapHei - intPicHeight) * 1 / 2
        '首先判断宽度，是超过窗体宽度还是超过窗体高度
        If intPicX < 0 And intPicY >= 0 Then
            '表示图片的宽度超过了窗体的宽度（保护一定的空间）

            intPicWidth = Me.Width - 8
            ' Fits the width and scales the height to match; for example, a 1600x600 image on a
            ' form 808 wide becomes 800 wide and 600*800/1600 = 300 high.
            intPicHeight = intPicHeight * intPicWidth / intOranWidth

        ElseIf intPicX >= 0 And intPicY < 0 Then
            '表示图片的高度超过了窗体的高度
            intPicHeight = Me.Height - curCapHei - 8
            ' Fits the height to the area below the caption and scales the width to match.
            intPicWidth = intPicWidth * intPicHeight / intOranHeight

        ElseIf intPicX < 0 And intPicY < 0 Then
            '判断宽度是否超过了高度
            If CDbl(intPicWidth) / CDbl(Me.Width) > CDbl(intPicHeight) / CDbl(Me.Height) Then
                '表示宽度超过了高度
                intPicWidth = Me.Width - 8
                ' When both sides overflow, the side with the larger ratio to the form is fitted;
                ' for example, 2000x1000 on a 1000x800 form gives 2.0 > 1.25, so the width becomes
                ' 992 and the height 1000*992/2000 = 496.
                intPicHeight = intPicHeight * intPicWidth / intOranWidth
            Else
                '表示高度超过了宽度
                intPicHeight = Me.Height - curCapHei - 8
                intPicWidth = intPicWidth * intPicHeight / intOranHeight
            End If
        End If

        ' SetBoxValue sets ComboBox1.Text, which fires ComboBox1_TextChanged, and that handler
        ' recentres the fitted image.
        SetBoxValue(intPicWidth, intPicHeight)
    End Sub

    ''' <summary>
    ''' Fills the thumbnails from MPicture rows of nowMID whose IsPicture is null or 1, in ID order,
    ''' using the same three storage cases as GetCurImage. count is the index of the next item
    ''' added, so ImageList and ListView indexes stay in step when rows are skipped.
    ''' </summary>
    Private Sub GetImageList()
        Dim dt As DataTable = New DataTable
        Dim count As Integer, i As Integer

        dt = DataS("select ID,MID,MPic,FNO,Kind from MPicture where IsNUll(IsPicture,1)=1 and MID=" & nowMID & " order by ID")

        count = 0

        ' ImageList1 scales every thumbnail to 100x80.
        ImageList1.ImageSize = New Size(100, 80)

        For i = 0 To dt.Rows.Count - 1

            Dim Buffer() As Byte
            Dim mStream As System.IO.MemoryStream
            Dim MPicture As System.IO.FileStream
            Dim BufferLen As Integer
            Dim tempbyt() As Byte

            If IsDBNull(dt.Rows(i).Item(3)) = True Then
                '照片存储在图片库中
                Buffer = dt.Rows(i).Item(2)
                mStream = New System.IO.MemoryStream()
                mStream.Write(Buffer, 0, UBound(Buffer) + 1)
                ImageList1.Images.Add(Image.FromStream(mStream))
                ListView1.Items.Add("", count)
                ListView1.Items.Item(count).ImageIndex = count
                ' The item Name keeps the row ID so a click can reload the full image.
                ListView1.Items(count).Name = dt.Rows(i).Item(0)
                mStream.Close()
                mStream.Dispose()
            ElseIf InStr(dt.Rows(i).Item(3), "Picture", vbBinaryCompare) <> 1 And dt.Rows(i).Item(3) <> "" Then
                '绝对路径
                If Status <> 0 Then
                    ' Returns at the first absolute-path row, keeping any thumbnails added before
                    ' it.
                    MsgBox("远程服务器连接失败")
                    Return
                End If

                ' Dir returns an empty string for a missing file, so that row is skipped without
                ' adding an item.
                If Dir(dt.Rows(i).Item(3).ToString, FileAttribute.Normal) = "" Then
                    Continue For
                End If

                MPicture = New System.IO.FileStream(dt.Rows(i).Item(3).ToString, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                BufferLen = MPicture.Length
                ReDim tempbyt(BufferLen)
                MPicture.Read(tempbyt, 0, BufferLen)
                MPicture.Close()
                MPicture.Dispose()
                ImageList1.Images.Add(Image.FromStream(New System.IO.MemoryStream(tempbyt)))
                ListView1.Items.Add("", count)
                ListView1.Items.Item(count).ImageIndex = count
                ListView1.Items(count).Name = dt.Rows(i).Item(0)
            ElseIf InStr(dt.Rows(i).Item(3), "Picture") = 1 Then
                If Dir(Application.StartupPath & "\" & dt.Rows(i).Item(3).ToString, FileAttribute.Normal) = "" Then
                    Continue For
                End If

                MPicture = New System.IO.FileStream(Application.StartupPath & "\" & dt.Rows(i).Item(3).ToString, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                BufferLen = MPicture.Length
                ReDim tempbyt(BufferLen)
                MPicture.Read(tempbyt, 0, BufferLen)
                MPicture.Close()
                MPicture.Dispose()
                ImageList1.Images.Add(Image.FromStream(New System.IO.MemoryStream(tempbyt)))
                ListView1.Items.Add("", count)
                ListView1.Items.Item(count).ImageIndex = count
                ListView1.Items(count).Name = dt.Rows(i).Item(0)
            Else '不正确的路径
                Continue For
            End If

            ' Reached only by rows that added an item; every Continue For jumps past it.
            count = count + 1
        Next

        dt.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the thumbnails from OrderAttachment rows of order nowMID with DataType 0. Column 0 is
    ''' the Id and column 1 the bytes.
    ''' </summary>
    Private Sub GetImageListFromOrderAttachment()
        Dim Dt As DataTable
        Dt = DataS("select Id,Data from OrderAttachment where DataType=0 and OrderId=" & nowMID)

        Dim count As Integer, i As Integer
        count = 0

        ImageList1.ImageSize = New Size(100, 80)

        For i = 0 To Dt.Rows.Count - 1
            Dim Buffer() As Byte
            Dim mStream As System.IO.MemoryStream
            Buffer = Dt.Rows(i).Item(1)
            mStream = New System.IO.MemoryStream()
            mStream.Write(Buffer, 0, UBound(Buffer) + 1)
            ImageList1.Images.Add(Image.FromStream(mStream))
            ListView1.Items.Add("", count)
            ListView1.Items.Item(count).ImageIndex = count
            ListView1.Items(count).Name = Dt.Rows(i).Item(0)
            mStream.Close()
            mStream.Dispose()

            count = count + 1
        Next

        Dt.Dispose()
    End Sub

    '设置comBox1的属性值
    Private Sub SetBoxValue(ByVal width As Integer, ByVal height As Integer)
        ' SetBoxValue fills ComboBox1 with widths from 20 times the fitted width down in steps of
        ' 0.1, then selects the fitted width. For example, width 400 gives 8000, 7960 and so on
        ' through 400 down to 40.
        Dim curRate As Double
        Dim temp_width As Integer
        Dim temp_height As Integer

        ComboBox1.Items.Clear()
        curRate = 20.0

        temp_width = width
        temp_height = height

        ' A width of 0 skips the loop entirely.
        While (temp_width > 0)
            temp_width = width * curRate
            temp_height = height * curRate

            If curRate < 1.0 Then
                ' Below a rate of 1.0, the list stops once rounding gives a zero width or height.
                If temp_width = 0 Or temp_height = 0 Then
                    Exit While
                End If
            End If
            ComboBox1.Items.Add(temp_width)
            curRate = curRate - 0.1
        End While
        ' Selects the entry equal to the fitted width; setting Text fires ComboBox1_TextChanged.
        ComboBox1.Text = ComboBox1.Items(ComboBox1.Items.IndexOf(width))
    End Sub

    Private Sub 打印图片ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打印图片ToolStripMenuItem.Click
        '打印时将printDialog的Document属性设置为PrintDocument文档
        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '显示打印对话框，设置完  属性后开始打印
            PrintDocument1.Print()

            ' Shown after Print returns.
            MessageBox.Show("正在打印!")
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        '打印图象
        If Not IsNothing(curImage) Then
            ' Stretches the image over the whole visible print area, so the aspect ratio is not
            ' kept.
            e.Graphics.DrawImage(curImage, e.Graphics.VisibleClipBounds)
            ' One page per print job.
            e.HasMorePages = False
        End If
    End Sub

End Class
