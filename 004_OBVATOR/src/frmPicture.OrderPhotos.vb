Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Imaging

'订单照片：输入订单号调出订单，拍照或导入照片并按系统设置的存放位置保存
'（PicturePlace：0 数据库，1 图片服务器映射为 X:，2 本机 Picture 目录；文件按 年\月\日\单号-订单ID-序号.jpg 存放）
Partial Public Class frmPicture
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Comes from Value1 of the PicturePlace setting. It decides where SavePicture writes, and
    ''' whether X: is connected on load and disconnected on close.
    ''' </summary>
    Private intPlace As Integer = 0             '照片存放位置
    ''' <summary>
    ''' Holds the MPicture IDs of the current order, in ID order. ShowPic rebuilds it on every call.
    ''' </summary>
    Private listPicID As New ArrayList          '当前订单照片的编号
    ''' <summary>
    ''' An index into listPicID for the first of the nine thumbnails. ShowPic pulls it back when it
    ''' points past the end.
    ''' </summary>
    Private intPage As Integer = 0              '当前页第一张照片的序号
    ''' <summary>
    ''' The MPicture ID shown in picBox, with 0 meaning none. ShowPic clears it once that ID is no
    ''' longer in listPicID.
    ''' </summary>
    Private intSelID As Integer = 0             '选中的照片编号
    Private blnCamera As Boolean = False        '本机是否有摄像头

    Private Sub frmPicture_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Places the form a quarter of the spare height down and centred across. Example: a
            ' height of 800 with the form at 400 gives a top of 100.
            Me.Top = CInt((sizePForm.Height - Me.Height) / 4)
            Me.Left = CInt((sizePForm.Width - Me.Width) / 2)
            ' "Provider=sqloledb;" is stripped because SqlClient does not accept a Provider
            ' keyword. The match is case-sensitive.
            MY_con = New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            Dim dt As DataTable = DataS("select Value1,Value2,Value4 from SystemSet where Kind='PicturePlace'")
            If dt.Rows.Count > 0 Then
                intPlace = CInt(Val(dt.Rows(0)(0) & ""))
                If intPlace = 1 Then
                    IP = dt.Rows(0)(1) & ""
                    ' Value4 holds the user and password joined by "-". Example: "admin-x-9" gives
                    ' username "admin" and password "9"; a value with no "-" gives an empty
                    ' password.
                    Dim sy() As String = (dt.Rows(0)(2) & "").Split("-"c)
                    username = sy(0)
                    userpass = IIf(sy.Length > 1, sy(sy.Length - 1), "")
                    Try
                        ' A status of 0 means connected, and any exception counts as -1. LoadPic
                        ' and SavePicture check status, and the edit form receives it.
                        status = NetW.NetworkConnection.Connect(IP, "X:", username, userpass)
                    Catch ex As Exception
                        status = -1
                    End Try
                    If status <> 0 Then MsgBox("远程服务器连接失败")
                End If
            End If
            '没有摄像头时只能导入照片
            Dim devices As New DirectX.Capture.Filters
            blnCamera = devices.VideoInputDevices.Count > 0
            btnPhoto.Enabled = blnCamera
            chkAutoPhoto.Enabled = blnCamera
            ShowPic()
            ' When MID was set before the form opened, its FactureNo is put in txtDD. That fires
            ' txtDD_TextChanged, which resets MID to 0 unless the text already equals
            ' dingdanhaoma; ReadOrder then restores MID from the text.
            If MID > 0 Then
                Dim dtOrder As DataTable = ParamTable("select FactureNo from Mechanic where ID=@p0", MID)
                If dtOrder.Rows.Count > 0 Then
                    txtDD.Text = dtOrder.Rows(0)(0) & ""
                    ReadOrder()
                End If
            End If
            txtDD.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmPicture_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            blnfrmPicture = False
            If intPlace = 1 Then NetW.NetworkConnection.Disconnect("X:")
            If MY_con IsNot Nothing Then MY_con.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "订单"
    '订单号回车：调出订单和它的照片；勾选自动拍照时同时拍照
    Private Sub txtDD_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDD.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Or Trim(txtDD.Text) = "" Then Exit Sub
            ' ReadOrder runs first, and a photo is taken only if the order was found and
            ' auto-photo is ticked.
            If ReadOrder() And chkAutoPhoto.Checked Then btnPhoto.PerformClick()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '改了订单号，原订单的信息和照片不再显示
    Private Sub txtDD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDD.TextChanged
        ' Once the text no longer equals the loaded FactureNo, MID drops to 0. ShowPic then shows
        ' an empty grid, and import or photo is refused until Enter loads an order again.
        If Trim(txtDD.Text) = dingdanhaoma Then Exit Sub
        MID = 0
        dingdanhaoma = ""
        txtKH.Clear()
        txtDQ.Clear()
        txtBR.Clear()
        ShowPic()
    End Sub

    Private Function ReadOrder() As Boolean
        ' Several orders can share one FactureNo, and ordering by ID descending picks the newest.
        Dim dt As DataTable = ParamTable("select top 1 ID,FactureNo,HName,Area,PName from Mechanic where FactureNo=@p0 order by ID desc", Trim(txtDD.Text))
        If dt.Rows.Count = 0 Then
            MsgBox("没有找到订单【" & Trim(txtDD.Text) & "】！")
            txtDD.SelectAll()
            Return False
        End If
        dingdanhaoma = dt.Rows(0)("FactureNo") & ""
        MID = CInt(dt.Rows(0)("ID"))
        txtKH.Text = dt.Rows(0)("HName") & ""
        txtDQ.Text = dt.Rows(0)("Area") & ""
        txtBR.Text = dt.Rows(0)("PName") & ""
        ' A new order always starts on the first page.
        intPage = 0
        ShowPic()
        Return True
    End Function
#End Region

#Region "照片"
    Private Function PicBoxes() As PictureBox()
        ' The order of this array matches the thumbnail slots. pic_Click uses a box's position
        ' here as its offset from intPage.
        Return New PictureBox() {picOne, picTwo, picThree, picFour, picFive, picSix, picSeven, picEight, picNine}
    End Function

    '读一张照片：库中的字节，或服务器（完整路径）、本机（Picture 开头的相对路径）上的文件
    Private Function LoadPic(ByVal dr As DataRow) As Image
        Dim bytes() As Byte
        ' A null FNO means the bytes are in MPic. An FNO starting with "Picture" (InStr = 1) is a
        ' path relative to the program folder. Any other FNO is a full path, read only while the
        ' X: connection status is 0.
        If IsDBNull(dr("FNO")) Then
            If IsDBNull(dr("MPic")) Then Return Nothing
            bytes = CType(dr("MPic"), Byte())
        ElseIf InStr(dr("FNO"), "Picture") = 1 Then
            bytes = File.ReadAllBytes(Application.StartupPath & "\" & dr("FNO"))
        Else
            If status <> 0 Then Return Nothing
            bytes = File.ReadAllBytes(dr("FNO"))
        End If
        ' The MemoryStream is left open because an Image made by FromStream needs its stream for
        ' as long as it lives.
        Return Image.FromStream(New MemoryStream(bytes))
    End Function

    '每页九张
    Private Sub ShowPic()
        listPicID.Clear()
        If MID > 0 Then
            ' IsNull(IsPicture,1)=1 also counts rows whose IsPicture is null.
            For Each dr As DataRow In ParamTable("select ID from MPicture where IsNull(IsPicture,1)=1 and MID=@p0 order by ID", MID).Rows
                listPicID.Add(CInt(dr(0)))
            Next
        End If
        ' Example: with 10 photos and intPage 18, the page moves to ((10-1)\9)*9 = 9. With no
        ' photos, (-1)\9 is 0, so the page becomes 0.
        If intPage >= listPicID.Count Then intPage = Math.Max(0, ((listPicID.Count - 1) \ 9) * 9)
        Dim pics() As PictureBox = PicBoxes()
        Dim lbls() As Label = {libTime1, libTime2, libTime3, libTime4, libTime5, libTime6, libTime7, libTime8, libTime9}
        Dim picnumbers(8) As Integer
        For i As Integer = 0 To 8
            pics(i).Image = Nothing
            lbls(i).Text = ""
            ' Slots past the end stay blank and get picnumber 0.
            If intPage + i < listPicID.Count Then
                picnumbers(i) = CInt(listPicID(intPage + i))
                Dim dt As DataTable = ParamTable("select ID,MID,MPic,FNO,MDate from MPicture where ID=@p0", picnumbers(i))
                If dt.Rows.Count > 0 Then
                    ' A picture that fails to load leaves only its slot empty and is logged. Its
                    ' date label is still filled.
                    Try
                        pics(i).Image = LoadPic(dt.Rows(0))
                    Catch ex As Exception
                        WriteErrLogFile("frmPicture", "ShowPic", ex.Message)
                    End Try
                    lbls(i).Text = dt.Rows(0)("MDate") & ""
                End If
            End If
        Next
        ' Copies the IDs shown, 0 for empty slots, into picnumber1 to picnumber9.
        picnumber1 = picnumbers(0) : picnumber2 = picnumbers(1) : picnumber3 = picnumbers(2)
        picnumber4 = picnumbers(3) : picnumber5 = picnumbers(4) : picnumber6 = picnumbers(5)
        picnumber7 = picnumbers(6) : picnumber8 = picnumbers(7) : picnumber9 = picnumbers(8)
        If listPicID.IndexOf(intSelID) < 0 Then
            intSelID = 0
            picBox.Image = Nothing
        End If
        btnBefore.Enabled = intPage > 0
        ' Example: with 20 photos, page 9 enables Next (18 < 20), while page 18 disables it.
        btnNext.Enabled = intPage + 9 < listPicID.Count
    End Sub

    '单击缩略图：选中并放大显示
    Private Sub pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picOne.Click, picTwo.Click, picThree.Click, picFour.Click, picFive.Click, picSix.Click, picSeven.Click, picEight.Click, picNine.Click
        Dim intIndex As Integer = Array.IndexOf(PicBoxes(), sender)
        ' Clicks on empty slots are ignored.
        If intPage + intIndex >= listPicID.Count Then Exit Sub
        intSelID = CInt(listPicID(intPage + intIndex))
        ' The large view reuses the thumbnail's own Image object.
        picBox.Image = CType(sender, PictureBox).Image
    End Sub

    Private Sub btnBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBefore.Click
        intPage = Math.Max(0, intPage - 9)
        ShowPic()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Relies on the button being disabled on the last page, and on the clamp in ShowPic.
        intPage += 9
        ShowPic()
    End Sub

    '保存一张照片到订单
    Private Sub SavePicture(ByVal img As Image)
        Dim ms As New MemoryStream
        ' Redrawing into a new Bitmap and saving it as JPEG means png, gif and bmp imports are all
        ' stored as JPEG.
        Dim bmp As New Bitmap(img)
        bmp.Save(ms, ImageFormat.Jpeg)
        bmp.Dispose()
        ' Uses its own connection, which Using closes even when a step throws.
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            conn.Open()
            Dim cmd As SqlCommand
            If intPlace = 0 Then
                ' Place 0 keeps the bytes in MPic with Kind 0, and no file or MInfo is written.
                cmd = New SqlCommand("insert into MPicture (MID,MPic,MDate,Kind,IsPicture) values (@MID,@Pic,getdate(),0,1)", conn)
                cmd.Parameters.Add("@Pic", SqlDbType.Image).Value = ms.ToArray
            Else
                ' Only server storage depends on the X: connection. Any place other than 0 or 1
                ' writes under the local Picture folder.
                If intPlace = 1 And status <> 0 Then
                    MsgBox("远程服务器连接失败")
                    Exit Sub
                End If
                ' The sequence number is the highest numeric MInfo for the order plus 1, and an
                ' order with none starts at 1. Example: a maximum of 3 gives -4.jpg.
                Dim cmdMax As New SqlCommand("select max(Convert(int,MInfo)) from MPicture where MID=@MID", conn)
                cmdMax.Parameters.AddWithValue("@MID", MID)
                Dim objMax As Object = cmdMax.ExecuteScalar()
                Dim intCount As Integer = IIf(IsDBNull(objMax) OrElse objMax Is Nothing, 0, objMax) + 1
                ' The folders are the current year, month and day without zero padding, so March
                ' is "3".
                Dim strDir As String = IIf(intPlace = 1, "X:", "Picture") & "\" & Now.Year & "\" & Now.Month & "\" & Now.Day
                ' Local files are written under the program folder, but FNO keeps the relative
                ' path starting with "Picture". LoadPic and btnDel_Click rely on that prefix.
                Dim strRoot As String = IIf(intPlace = 1, "", Application.StartupPath & "\")
                Directory.CreateDirectory(strRoot & strDir)
                ' Example: order "A100" with ID 57 and count 4 gives "A100-57-4.jpg".
                Dim strFile As String = strDir & "\" & dingdanhaoma & "-" & MID & "-" & intCount & ".jpg"
                File.WriteAllBytes(strRoot & strFile, ms.ToArray)
                cmd = New SqlCommand("insert into MPicture (MID,MInfo,MDate,FNO,Kind,IsPicture) values (@MID,@Count,getdate(),@FNO,@Kind,1)", conn)
                cmd.Parameters.AddWithValue("@Count", CStr(intCount))
                cmd.Parameters.AddWithValue("@FNO", strFile)
                cmd.Parameters.AddWithValue("@Kind", intPlace)
            End If
            ' Added after the branch so that both insert statements get @MID.
            cmd.Parameters.AddWithValue("@MID", MID)
            cmd.ExecuteNonQuery()
            '设置了订单照片自动备注时，订单备注加上"有照片"
            If isAutoAdd > 0 Then
                ' The not-like test stops "有照片" from being appended more than once.
                Dim cmdRemark As New SqlCommand("update Mechanic set Remark=Isnull(Remark,'')+'有照片' where ID=@MID and Isnull(Remark,'') not like '%有照片%'", conn)
                cmdRemark.Parameters.AddWithValue("@MID", MID)
                cmdRemark.ExecuteNonQuery()
            End If
        End Using
        ms.Dispose()
    End Sub

    '导入照片文件
    Private Sub btnInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput.Click
        Try
            ' MID is above 0 only after ReadOrder has found an order.
            If MID <= 0 Then
                MsgBox("请先输入订单号！")
                txtDD.Focus()
                Exit Sub
            End If
            odlgImage.FileName = ""
            odlgImage.Filter = "图片文件|*.jpg;*.jpeg;*.bmp;*.png;*.gif"
            If odlgImage.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            For Each strFile As String In odlgImage.FileNames
                ' Each file is read fully into memory and decoded from there.
                Using img As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(strFile)))
                    SavePicture(img)
                End Using
            Next
            ' Runs only if every file saved. A failure stops the loop and skips the log entry and
            ' the refresh.
            SaveBLog("订单照片", CStr(MID), dingdanhaoma, "导入照片" & odlgImage.FileNames.Length & "张", "")
            ShowPic()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("frmPicture", "btnInput_Click", ex.Message)
        End Try
    End Sub

    '拍照：取摄像头当前画面
    Private Sub btnPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhoto.Click
        Try
            If MID <= 0 Then
                MsgBox("请先输入订单号！")
                txtDD.Focus()
                Exit Sub
            End If
            ' Saves whatever picBox currently shows. Nothing is saved when there is no camera or
            ' the box is empty.
            If Not blnCamera Or picBox.Image Is Nothing Then
                MsgBox("没有找到摄像头！")
                Exit Sub
            End If
            SavePicture(picBox.Image)
            SaveBLog("订单照片", CStr(MID), dingdanhaoma, "拍照", "")
            ShowPic()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '编辑选中的照片
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            If intSelID <= 0 Then
                MsgBox("请先选择照片！")
                Exit Sub
            End If
            ' The edit dialog gets the order ID, order number, picture ID and connection status.
            ' ShowPic reloads the grid once it closes.
            Dim frmBj As New frmPictureEdit
            frmBj.nowMID = MID
            frmBj.MIDInfo = dingdanhaoma
            frmBj.picID = intSelID
            frmBj.Status = status
            frmBj.ShowDialog()
            ShowPic()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '删除选中的照片（文件存放的同时删除文件）
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Try
            If intSelID <= 0 Then
                MsgBox("请先选择照片！")
                Exit Sub
            End If
            If MsgBox("确定要删除选中的照片吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "温馨提示") <> MsgBoxResult.Yes Then Exit Sub
            Dim dt As DataTable = ParamTable("select FNO from MPicture where ID=@p0", intSelID)
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then
                Dim strFile As String = dt.Rows(0)(0) & ""
                ' A stored relative path is expanded with the program folder, and a server path is
                ' used as is. The file is deleted before the row.
                If InStr(strFile, "Picture") = 1 Then strFile = Application.StartupPath & "\" & strFile
                If File.Exists(strFile) Then File.Delete(strFile)
            End If
            ParamExecute("delete from MPicture where ID=@p0", intSelID)
            SaveBLog("订单照片", CStr(MID), dingdanhaoma, "删除照片", "")
            ' Clears the selection so that the later actions have no stale ID to act on.
            intSelID = 0
            picBox.Image = Nothing
            ShowPic()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

End Class
