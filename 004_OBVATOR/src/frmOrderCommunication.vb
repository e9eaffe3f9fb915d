' Shows hospitals and doctors with open inquiries, lets the user drill into their orders, and for
' a chosen order shows question-and-answer history, stored pictures and a chat thread that can be
' extended. Load builds the chat box, reads the picture-storage settings through getPar, which may
' map a network drive, and then fills the customer grid. Clicking a customer fills the order grid
' and a summary image; clicking an order loads its detail rows, chat messages and pictures, and
' picking a picture opens the editor. The kind and status fields set by getPar steer later picture
' loading. The canSendMessage, newOrderId and hospitalName fields set while loading messages
' decide whether and where outgoing chat messages are saved.
Imports ChatBoxProject

Public Class frmOrderCommunication
    ''' <summary>
    ''' Created and docked in the Load handler, so LoadRealTimeMessage and the send handler depend
    ''' on Load having run first.
    ''' </summary>
    Private cbMain As ChatBox
    ''' <summary>
    ''' Picture storage mode taken from SystemSet Value1 (0, 1 or 2). Only mode 1 connects to a
    ''' remote server, and the picture handler passes status on only in that mode.
    ''' </summary>
    Private kind As Integer
    Private IP As String
    Private userName As String
    Private userPass As String
    Private path As String
    Private savePath As String
    ''' <summary>
    ''' Return value of ConnectServer. SetPicList treats any non-zero value as a failed connection
    ''' when a picture path points to the remote server. It stays 0 unless mode 1 was read.
    ''' </summary>
    Private status As Integer
    ''' <summary>
    ''' The fields newOrderId, hospitalName and canSendMessage are set together by ActiveChatBox.
    ''' LoadRealTimeMessage clears the send flag on every order click, so messages are never saved
    ''' against an order loaded earlier.
    ''' </summary>
    Private newOrderId As Integer
    Private hospitalName As String
    Private canSendMessage As Boolean = False

    Private Sub Customerlst()
        Dim Result As DataTable
        Dim lastRow As Integer = 0
        Dim sql As String = ""

        Result = New DataTable
        ' Unions open inquiries (AQState null or 0) with unread doctor messages (State null or 0).
        ' The hidden Kind column tags the source, so a pair found in both tables gives two rows,
        ' while exact duplicates within one source collapse.
        sql = "select HName '医院',Dname '医生',0 Kind from AskQues aq " & _
        "join mechanic m on aq.mid=m.id Where Isnull(AQState,0)=0 " & _
        "        union   " & _
        "select Hospital,Doctor,1  from DoctorMessage Where Isnull(State,0)=0"

        Result = DataS(sql)
        dgvCustomLst.DataSource = Result
        dgvCustomLst.Columns("Kind").Visible = False
        dgvCustomLst.Columns("医院").Width = 120
        dgvCustomLst.Columns("医生").Width = 80
    End Sub

    ''' <summary>
    ''' DName is typed Object because the doctor cell can hold DBNull for hospital-level rows.
    ''' </summary>
    Private Sub FactureNoCount(ByVal Hospital As String, ByVal DName As Object)
        Dim Result As New DataTable
        Dim lastRow As Integer = 0
        Dim sql As String = ""
        Dim qsql As String
        Dim psql As String

        dgvFactureNo.Rows.Clear()

        qsql = "select Factureno,datediff(day,AcceptTime,getdate()) '用时',DeliverDate,MID from AskQues aq " & _
        "join mechanic m on aq.mid=m.id  Where Isnull(AQState,0)=0 " & _
        "And Hname='" & Replace(Hospital, "'", "''") & "'"

        ' This half links DoctorMessage to mechanic through NewOrderID = FontColor, the same link
        ' LoadRealTimeMessage reads back. Unlike the first half, it has no state filter.
        psql = " Union select Factureno,datediff(day,Acceptdate,getdate()) '用时',DeliverDate,M.ID from DoctorMessage dm " & _
        "join mechanic m on dm.NewOrderID=m.FontColor " & _
        "Where Hospital='" & Replace(Hospital, "'", "''") & "'"

        ' A missing doctor needs "is null", because "= null" never matches in SQL. Both halves of
        ' the union get the matching condition.
        If IsDBNull(DName) Then
            sql = qsql & " and DName is null" & psql & " and Doctor is null"
        Else
            sql = qsql & " and DName ='" & Replace(CStr(DName), "'", "''") & "'" & psql & " and Doctor ='" & Replace(CStr(DName), "'", "''") & "'"
        End If

        Result = DataS(sql)
        If Result.Rows.Count > 0 Then
            For lastRow = 0 To Result.Rows.Count - 1
                dgvFactureNo.Rows.Add()
                ' Column 0 holds a 1-based serial number. The click handlers test this cell to
                ' decide whether a real row was chosen.
                dgvFactureNo.Rows(lastRow).Cells(0).Value = lastRow + 1
                dgvFactureNo.Rows(lastRow).Cells(1).Value = Result.Rows(lastRow)("Factureno")
                dgvFactureNo.Rows(lastRow).Cells(2).Value = Result.Rows(lastRow)("用时")
                dgvFactureNo.Rows(lastRow).Cells(3).Value = Result.Rows(lastRow)("DeliverDate")
                ' The MID cell carries the mechanic ID that the order click and the picture
                ' handler read back.
                dgvFactureNo.Rows(lastRow).Cells("MID").Value = Result.Rows(lastRow)("MID")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws order count, first cooperation date, area and salesman for the hospital (and doctor,
    ''' or its absence) onto a bitmap. It then crops the bitmap to the text area.
    ''' </summary>
    Private Function CreateImg(ByVal HName As String, ByVal DName As Object) As Image
        Dim ImgHeight As Integer = 0 '图片高度（以后需放在循环中，因此声明一个变量做中介）
        Dim ImgWidth As Integer = 135 '图片宽度
        Dim ImgLength As Integer = 10 '图片长
        Dim bmp As New Bitmap(266, 600) '定义图片宽度为266，高度待定
        Dim g As Graphics = Graphics.FromImage(bmp) '返回画布
        g.Clear(Color.White) '给画布刷白
        Dim pn1 As New Pen(Color.Black, 1.0F) '定义线名称为pn1，颜色为黑色，宽度1
        Dim TablefontS As New Font("宋体", 10) '定义表格上字样为宋体五号字
        Dim pn2 As New Pen(Color.Black, 1.0F) '定义线名称为pn2，颜色为黑色，宽度1
        Dim sm As New Font("宋体", 9)
        Dim sf As New Font("宋体", 8)
        Dim fontMod1 As New Font("宋体", 8) '定义基本样式一的字样（差不多大了，可以）
        Dim fontMod2 As New Font("宋体", 5) '定义基本样式二的字样（好小啊。。费眼睛）
        Dim drawBrush As New SolidBrush(Color.Black)
        Dim drawFormat As New StringFormat
        Dim y As Integer
        y = 25 - (TablefontS.Height / 2)

        drawFormat.FormatFlags = StringFormatFlags.DisplayFormatControl

        Dim Qsql As String = ""
        Dim dr As SqlClient.SqlDataReader
        Dim drawRecMain As Rectangle
        Dim sql As String = ""
        ' Opens its own connection for a data reader, first removing the OLE DB provider keyword,
        ' which SqlConnection does not accept.
        Dim Conn As New SqlClient.SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
        Conn.Open()
        Try


        ' Counts the hospital's mechanic rows and takes the earliest AcceptDate, grouped by the
        ' hospital's area and salesman.
        Qsql = "select  count(m.id) '订单合作量',min(AcceptDate) '首次合作时间',h.Area,h.Salesman " & _
        " from hospital h join mechanic m on h.name=m.HName " & _
        " where h.name='" & Replace(HName, "'", "''") & "'"


        If IsDBNull(DName) Then
            Qsql = Qsql & " and DName is null"
        Else
            Qsql += " and DName='" & Replace(CStr(DName), "'", "''") & "'"
        End If
        Qsql = Qsql & " group by h.Area,h.Salesman "


        Dim cmd As New SqlClient.SqlCommand(Qsql, Conn)
        dr = cmd.ExecuteReader
        ' Each value is drawn one font height lower than the last. With a height of 14, the lines
        ' land at y = 2, 17, 31 and 45.
        While dr.Read
            g.DrawString("订单合作量:" & dr("订单合作量"), TablefontS, drawBrush, 3, 2)
            g.DrawString("首次合作时间:" & dr("首次合作时间"), TablefontS, drawBrush, 3, 3 + TablefontS.Height)
            g.DrawString("地区:" & dr("Area"), TablefontS, drawBrush, 3, 3 + TablefontS.Height * 2)
            g.DrawString("业务:" & dr("Salesman"), TablefontS, drawBrush, 3, 3 + TablefontS.Height * 3)
        End While
        dr.Close()
        ' The crop height is 10 plus five line heights. With a height of 14 that is 80 pixels,
        ' which covers the four lines plus a margin.
        ImgLength = ImgLength + TablefontS.Height * 5
        drawRecMain = New Rectangle(0, 0, 266, ImgLength)

        cmd.Dispose()
        Finally
            Conn.Close()
            Conn.Dispose()
        End Try

        g.Dispose() '放掉空间
        pn1.Dispose()
        TablefontS.Dispose()
        pn2.Dispose()
        sm.Dispose()
        sf.Dispose()
        fontMod1.Dispose()
        drawBrush.Dispose()
        drawFormat.Dispose()

        ' The cropped clone is returned because the full canvas is disposed on the next line.
        Dim img As Image = bmp.Clone(drawRecMain, bmp.PixelFormat)
        bmp.Dispose()
        Return img
    End Function

    ''' <summary>
    ''' Fills the detail grid with question/answer rows for one mechanic ID. Sub-selects turn
    ''' content IDs into text and employee IDs into names.
    ''' </summary>
    Private Sub Communication(ByVal MID As Integer)
        Dim Result As New DataTable
        Dim lastRow As Integer
        Dim lastColumn As Integer '列
        Dim sql As String = ""
        dgvDetail.Rows.Clear()

        sql = "select (Select Content from AskQuesContent where AskQuesContent.ID=QuesID), " & _
        "(select OtherName from employ where employ.id =AcceptEID),AcceptTime, " & _
        "(Select Content from AskQuesContent where AskQuesContent.ID=AnserID), " & _
        "(select OtherName from employ where employ.id =AnserEID),AnserTime " & _
        " from AskQues aq join AskQuesDetail aqd on aq.id=aqd.adid " & _
        " where MID=" & MID

        Result = DataS(sql)
        If Result.Rows.Count > 0 Then
            For lastRow = 0 To Result.Rows.Count - 1
                dgvDetail.Rows.Add()
                dgvDetail.Rows(lastRow).Cells(0).Value = lastRow + 1
                ' Grid column n takes result column n-1, so the grid's columns after the serial
                ' must follow the select order: question, accepter, accept time, answer, answerer,
                ' answer time.
                For lastColumn = 1 To dgvDetail.Columns.Count - 1
                    dgvDetail.Rows(lastRow).Cells(lastColumn).Value = Result.Rows(lastRow)(lastColumn - 1)
                Next
            Next
        End If
    End Sub


    ''' <summary>
    ''' 连接图片存放的服务器
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ConnectServer() As Integer
        Dim IPPAR As String
        IPPAR = "X:"
        ' Maps the configured share to drive X: with the stored credentials. getPar keeps the
        ' returned code in status.
        ConnectServer = NetW.NetworkConnection.Connect(IP, IPPAR, userName, userPass)
    End Function

    ''' <summary>
    ''' 断开服务器连接
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CloseServer()
        Dim IPPAR As String
        IPPAR = "X:"
        Call NetW.NetworkConnection.Disconnect(IPPAR)
    End Sub

    Private Sub getPar()
        Dim Result As New DataTable
        ' The row holds the storage mode in Value1, the server in Value2 and the credentials in
        ' Value4 as "user-password".
        Result = DataS("select Value1,Value2,Value4 from SystemSet where Kind='PicturePlace'")
        If Result.Rows.Count > 0 Then
            ' Values other than 0, 1 and 2, or a missing row, leave kind at its earlier value,
            ' which is 0 on a fresh form.
            If Result.Rows(0)(0) = 0 Then
                kind = 0
            ElseIf Result.Rows(0)(0) = 1 Then
                kind = 1
                IP = Result.Rows(0)(1).ToString
                ' The credentials split on "-": "abc-xyz" gives user "abc" and password "xyz", and
                ' any parts after the second are ignored.
                Dim sy() As String = Result.Rows(0)(2).ToString.Split("-")
                userName = sy(0)
                userPass = sy(1)
                status = ConnectServer()
            ElseIf Result.Rows(0)(0) = 2 Then
                kind = 2
            End If
        End If
        Result.Dispose()
    End Sub

    ''' <summary>
    ''' Loads every picture row for the mechanic into imglst and lvPic, newest first, reading each
    ''' image from the database, the remote server or the application folder.
    ''' </summary>
    Private Sub SetPicList(ByVal MID As Integer)
        Dim Result As New DataTable
        Dim i As Integer
        Dim strImageKey As String = "" '图片的主键
        Dim lvi As New ListViewItem
        Dim Tmppic As Image
        imglst.Images.Clear()
        lvPic.Clear()

        ' Rows with IsPicture null or 1 count as pictures. KindName is computed but not read by
        ' this method.
        Result = DataS("select ID,MDate,(case kind when 0 then '数据库' when 1 then '远程服务硬盘' " & _
        "when 2 then '本机硬盘' else null end) KindName,FNO,MPic " & _
        " from Mpicture where IsNUll(IsPicture,1)=1 and MID=" & MID & " order by ID desc")


        For i = 0 To Result.Rows.Count - 1
            ' The row ID becomes both the image key and the item text. The picture handler parses
            ' it back into picID.
            strImageKey = Result.Rows(i)(0)
            ' Column 3 is FNO. When it is null, the bytes are in MPic. When it does not start with
            ' "Picture" (InStr is not 1), it is a path on the remote server. When it starts with
            ' "Picture" (InStr is 1), it is relative to the application folder.
            If IsDBNull(Result.Rows(i)(3)) Then
                Dim b() As Byte = CType(Result.Rows(i)("MPic"), Byte())
                Dim ms As New System.IO.MemoryStream()
                ms.Write(b, 0, b.Length)
                ms.Position = 0

                Tmppic = System.Drawing.Image.FromStream(ms)
                ms.Close()
                ms.Dispose()
            ElseIf InStr(Result.Rows(i)(3), "Picture") <> 1 Then
                ' A remote path needs a zero connection status. Otherwise the method shows a
                ' message and stops, leaving the pictures already added in the list.
                If status <> 0 Then
                    MsgBox("远程服务器连接失败")
                    Exit Sub
                End If
                Dim fs As System.IO.FileStream

                fs = New System.IO.FileStream(Result.Rows(i)(3).ToString, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim count As Integer = CType(fs.Length, Integer)
                Dim Bytes(count) As Byte
                fs.Read(Bytes, 0, count)
                fs.Close()
                fs.Dispose()
                Tmppic = System.Drawing.Image.FromStream(New System.IO.MemoryStream(Bytes))
            ElseIf InStr(Result.Rows(i)(3), "Picture") = 1 Then
                Dim fs As System.IO.FileStream
                fs = New System.IO.FileStream(Application.StartupPath & "\" & Result.Rows(i)(3).ToString, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim count As Integer = CType(fs.Length, Integer)
                Dim Bytes(count) As Byte
                fs.Read(Bytes, 0, count)
                fs.Close()
                fs.Dispose()
                Tmppic = System.Drawing.Image.FromStream(New System.IO.MemoryStream(Bytes))
            End If
            imglst.Images.Add(strImageKey, Tmppic)
            lvi = New ListViewItem(strImageKey)
            lvi.ImageKey = strImageKey
            lvPic.Items.Add(lvi)
            Tmppic.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Clears the detail grid and picture list before a new customer is shown; FactureNoCount
    ''' clears the order grid itself.
    ''' </summary>
    Private Sub CearDeptContor()
        dgvDetail.Rows.Clear()
        lvPic.Clear()
    End Sub

    Private Sub frmOrderCommunication_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Resets the flag kept outside this class for whether this form is open.
            blnfrmOrderCommunication = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Saves an outgoing chat message as one SkilledWorkerMessage row, plus one
    ''' WMultimediaInformation row per attachment keyed by the new row's ID. The send is cancelled
    ''' when no order is active or when any step throws.
    ''' </summary>
    Private Sub ChatBox_SendMessage(ByVal sender As Object, ByVal e As ChatBoxSendMessageEventArgs)
        Try
            If Me.canSendMessage = True Then
                Using conn As New SqlClient.SqlConnection(strConStr.Substring(18))
                    conn.Open()
                    Dim sql As String
                    Dim cmd As SqlClient.SqlCommand
                    Dim insertedId As Integer = -1
                    ' "select @@identity" after the insert returns the new row's ID, which
                    ' ExecuteScalar reads into insertedId for the attachment rows.
                    sql = "insert into SkilledWorkerMessage (NewOrderID,Hospital,WorkName,AnserTime,AnserContent,Isupload)values(@NewOrderID,@Hospital,@WorkName,@AnserTime,@AnserContent,'0') select @@identity"
                    cmd = New SqlClient.SqlCommand(sql, conn)
                    Using cmd
                        cmd.Parameters.AddWithValue("@NewOrderID", CStr(Me.newOrderId))
                        cmd.Parameters.AddWithValue("@Hospital", If(Me.hospitalName, ""))
                        cmd.Parameters.AddWithValue("@WorkName", If(e.Message.SenderName, ""))
                        ' The send time is stored as formatted text, not as a date parameter.
                        cmd.Parameters.AddWithValue("@AnserTime", String.Format("{0}", e.Message.SendTime))
                        cmd.Parameters.AddWithValue("@AnserContent", If(e.Message.Text, ""))
                        insertedId = cmd.ExecuteScalar
                    End Using

                    e.Message.HyperTextDatas.ForEach(Sub(data As ChatBoxMessageData)
                                                         ' Every attachment is saved with Kind 0, which
                                                         ' LoadRealTimeMessage reads back as an image.
                                                         sql = String.Format("insert into WMultimediaInformation(SWID,Kind,FileInfo)values('{0}','{1}',@DATA)", insertedId, 0)
                                                         Using dataCmd As New SqlClient.SqlCommand(sql, conn)
                                                             dataCmd.Parameters.Add(New SqlClient.SqlParameter("@DATA", data.Data))
                                                             dataCmd.ExecuteNonQuery()
                                                         End Using
                                                     End Sub)
                End Using
            Else
                ' Refuses the send while no order with a linked new order has been loaded.
                e.Cancel = True
            End If
        Catch ex As Exception
            WriteErrLogFile(Me.GetType.Name, "ChatBox_SendMessage", ex.Message)
            MsgBox(ex.Message)
            e.Cancel = True
        End Try
    End Sub

    Private Sub frmOrderCommunication_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The chat box is created in code and docked into gbChat, with its sender name taken
            ' from the logged-in user.
            Me.cbMain = New ChatBox
            Me.cbMain.Dock = DockStyle.Fill
            Me.cbMain.SelfName = gUserName
            AddHandler Me.cbMain.SendMessage, AddressOf ChatBox_SendMessage
            Me.gbChat.Controls.Add(Me.cbMain)

            ' getPar must run before any picture loading, because SetPicList and the picture
            ' handler read kind and status.
            getPar()
            Customerlst()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dgvCustomLst_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCustomLst.CellClick
        Try
            If IsNothing(dgvCustomLst.CurrentRow) Then
                Exit Sub
            End If

            If IsNothing(dgvCustomLst.CurrentRow.Cells(0).Value) Then
                Exit Sub
            End If
            If IsDBNull(dgvCustomLst.CurrentRow.Cells(0).Value) Then
                Exit Sub
            End If
            CearDeptContor()
            ' Passes the clicked row's hospital and doctor; the doctor value may be DBNull, which
            ' both callees handle.
            Call FactureNoCount(dgvCustomLst.CurrentRow.Cells("医院").Value, dgvCustomLst.CurrentRow.Cells("医生").Value)
            picCustomer.Image = CreateImg(dgvCustomLst.CurrentRow.Cells("医院").Value, dgvCustomLst.CurrentRow.Cells("医生").Value)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dgvCustomLst_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCustomLst.CellContentClick

    End Sub

    Private Sub dgvFactureNo_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFactureNo.CellClick
        Try
            If IsNothing(dgvFactureNo.CurrentRow) Then
                Exit Sub
            End If

            If IsNothing(dgvFactureNo.CurrentRow.Cells(0).Value) Then
                Exit Sub
            End If
            If IsDBNull(dgvFactureNo.CurrentRow.Cells(0).Value) Then
                Exit Sub
            End If
            ' The hidden MID cell of the chosen order drives detail, chat and picture loading.
            Dim cMID = CInt(dgvFactureNo.CurrentRow.Cells("MID").Value)
            Call Communication(cMID)
            Me.LoadRealTimeMessage(cMID)
            Call SetPicList(cMID)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ActiveChatBox(ByVal newOrderId As Integer, ByVal hospitalName As String)
        Me.canSendMessage = True
        Me.newOrderId = newOrderId
        Me.hospitalName = hospitalName
    End Sub

    ''' <summary>
    ''' Resets the chat box to empty and blocks sending, then reloads the message thread for the
    ''' mechanic row. Sending is re-enabled only if that row links to a new order.
    ''' </summary>
    Private Sub LoadRealTimeMessage(ByVal orderId As Integer)
        Me.gbChat.Enabled = False
        Me.canSendMessage = False
        Me.cbMain.DataSource = New List(Of ChatBoxMessage)
        Dim orderInfoDt As DataTable
        ' FontColor holds the linked new order ID; a null becomes 0, which means there is no
        ' thread.
        Dim sql As String = String.Format("select IsNull(FontColor,0) 'NewOrderId',IsNull(HName,'') 'HospitalName' from Mechanic where ID='{0}'", orderId)
        orderInfoDt = DataS(sql)
        If orderInfoDt.Rows.Count > 0 Then
            Dim newOrderId = orderInfoDt.Rows(0)(0)
            Dim hospitalName As String = CStr(orderInfoDt.Rows(0)(1))
            ' FontColor null or 0 means no linked new order; the chat box then stays empty
            ' and is not activated for this order.
            If newOrderId > 0 Then
                Dim messages As New List(Of ChatBoxMessage)
                ' Merges worker replies and doctor messages for the order, sorted by SendTime.
                ' IsDoctorMessage '0' or '1' later picks the matching attachment table.
                sql = String.Format("select * from (select WorkName 'SenderName',AnserTime 'SendTime',AnserContent 'Content',ID,'0' 'IsDoctorMessage' from skilledworkermessage " & _
                                     "where NewOrderID='{0}' union select IsNull(Doctor,IsNull(Hospital,'')) 'SenderName',SendTime 'SendTime',IsNull(SendContent,'') 'Content',ID,'1' 'IsDoctorMessage' from DoctorMessage where NewOrderID='{0}') as MT " & _
                                     "order by MT.SendTime", newOrderId)
                orderInfoDt = DataS(sql)
                For Each orderInfoDr As DataRow In orderInfoDt.Rows
                    Dim message As New ChatBoxMessage
                    Dim messageId As Integer = CInt(orderInfoDr("ID"))

                    Dim hyperTextDatas As DataTable
                    message.HyperTextDatas = New List(Of ChatBoxMessageData)
                    If orderInfoDr("IsDoctorMessage").ToString = "0" Then
                        sql = String.Format("select Kind 'FileType',FileInfo 'Data' from WMultimediaInformation where SWID='{0}'", messageId)
                    Else
                        sql = String.Format("select Kind 'FileType',FileInfo 'Data' from DMultimediaInformation where DMID='{0}'", messageId)
                    End If
                    hyperTextDatas = DataS(sql)
                    For Each hyperTextDr As DataRow In hyperTextDatas.Rows
                        Dim data As New ChatBoxMessageData
                        data.Data = CType(hyperTextDr("Data"), Byte())
                        ' Attachment Kind 0 is an image; any other value is treated as sound.
                        If hyperTextDr("FileType").ToString = 0 Then
                            data.Type = ChatBoxMessageDataType.Image
                        Else
                            data.Type = ChatBoxMessageDataType.Sound
                        End If
                        message.HyperTextDatas.Add(data)
                    Next

                    message.SenderName = CStr(orderInfoDr("SenderName"))
                    message.SendTime = CDate(orderInfoDr("SendTime"))
                    message.Text = CStr(orderInfoDr("Content"))
                    ' A message with no text but with attachments gets one placeholder per
                    ' attachment: three attachments give "{0}{1}{2}".
                    If message.Text = "" And message.HyperTextDatas.Count > 0 Then
                        For i As Integer = 0 To message.HyperTextDatas.Count - 1
                            message.Text = message.Text + "{" & i & "}"
                        Next
                    End If
                    messages.Add(message)
                Next
                Me.cbMain.DataSource = messages
                ' Sending is enabled only after the thread loads, with the order and hospital that
                ' new messages will be saved under.
                Me.ActiveChatBox(CInt(newOrderId), hospitalName)
            End If
        End If
        Me.gbChat.Enabled = True
    End Sub

    Private Sub dgvFactureNo_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFactureNo.CellContentClick

    End Sub

    Private Sub lvPic_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPic.SelectedIndexChanged
        Try
            If lvPic.SelectedItems.Count <= 0 Then
                Exit Sub
            End If

            ' The editor needs the selected order's MID, so a picture choice without a real order
            ' row is ignored.
            If IsNothing(dgvFactureNo.CurrentRow) Then
                Exit Sub
            End If

            If IsNothing(dgvFactureNo.CurrentRow.Cells(0).Value) Then
                Exit Sub
            End If
            If IsDBNull(dgvFactureNo.CurrentRow.Cells(0).Value) Then
                Exit Sub
            End If
            Dim frmBj As New frmPictureEdit

            frmBj.nowMID = CInt(dgvFactureNo.CurrentRow.Cells("MID").Value)

            frmBj.MIDInfo = dgvFactureNo.CurrentRow.Cells("订单号").Value

            ' The image key is the Mpicture row ID set in SetPicList.
            frmBj.picID = CInt(lvPic.SelectedItems(0).ImageKey)
            ' The editor gets the connection status only in remote-server mode.
            If kind = 1 Then
                frmBj.Status = status
            End If
            frmBj.ShowDialog()
            frmBj.Dispose()
            GC.Collect()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
