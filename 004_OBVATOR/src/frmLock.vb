''' <summary>
''' Keeps a lock window open until the text in txtPassWord equals gUserPass; gUserName appears in
''' the instruction text. The OK button and an Enter press in the password box run the same check.
''' On a match the form closes; otherwise a message shows and the box is refocused. WndProc and the
''' load handler each block closing from the window frame, and handler errors go to WriteErrLogFile.
''' </summary>
Public Class frmLock
    Inherits System.Windows.Forms.Form

    Private blnEnterDown As Boolean = False    'Enter went down in txtPassWord

#Region "Window Style"
    Const MF_BYPOSITION = &H400&
    Const MF_DISABLED = &H2&


    Private Declare Function DeleteMenu Lib "user32" (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    Private Declare Function GetMenuItemCount Lib "user32" (ByVal hMenu As Integer) As Integer
    Private Declare Function GetSystemMenu Lib "User32" (ByVal hwnd As Integer, ByVal bRevert As Integer) As Integer
    Private Declare Function DrawMenuBar Lib "User32" (ByVal hwnd As Integer) As Integer
    Private Declare Function RemoveMenu Lib "User32" (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
#End Region


    Public Sub New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Drops the system close command, which the close box and Alt+F4 send, so only Me.Close after
    ''' a matching password ends the form.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Const SC_CLOSE As Integer = &HF060
        Const WM_SYSCOMMAND As Integer = &H112
        If ((m.Msg = WM_SYSCOMMAND) AndAlso (m.WParam.ToInt32 = SC_CLOSE)) Then
            Exit Sub
        End If
        MyBase.WndProc(m)
    End Sub


    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click

        On Error GoTo ErrHandle
        ' A mismatch leaves the form open.
        If txtPassWord.Text = gUserPass Then
            Me.Close()
        Else
            MsgBox("请输入正确的密码！")
            Me.txtPassWord.Focus()
        End If

        Exit Sub
ErrHandle:
        ' Logs the error and returns without closing the form.
        WriteErrLogFile("frmLock", "cmdOk_Click", Err.Description)
    End Sub


    Private Sub frmLock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHandle

        lblInstruction.Text = "本系统已被用户" & gUserName & "锁定，只有" & gUserName & "才能解锁系统，请输入密码。"

        Dim lhMenu As Long, nItems As Long
        lhMenu = GetSystemMenu(Me.Handle.ToInt32, 0)
        nItems = GetMenuItemCount(lhMenu)
        ' Deletes the system menu item at the last position, found from GetMenuItemCount, and
        ' DrawMenuBar redraws the frame.
        DeleteMenu(lhMenu, nItems - 1, MF_BYPOSITION)
        DrawMenuBar(Me.Handle.ToInt32)

        Me.ActiveControl = txtPassWord


        Exit Sub
ErrHandle:
        WriteErrLogFile("frmLock", "frmLock_Load", Err.Description)
    End Sub

    Private Sub txtPassWord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassWord.KeyDown
        ' Any key other than Enter clears the flag, so Enter must be the last key pressed in this
        ' box.
        blnEnterDown = (e.KeyCode = Keys.Enter)
    End Sub

    Private Sub txtPassWord_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassWord.KeyUp
        On Error GoTo ErrHandle

        ' Only Enter pressed and released in this box triggers the password check; the key up left
        ' over from closing the message box with Enter is ignored. Keep this check in step with
        ' cmdOk_Click.
        If Not (e.KeyCode = Keys.Enter And blnEnterDown) Then
            Exit Sub
        End If
        ' Cleared first so one press runs the check once.
        blnEnterDown = False

        If txtPassWord.Text = gUserPass Then
            Me.Close()
        Else
            MsgBox("请输入正确的密码！")
            Me.txtPassWord.Focus()
        End If

        Exit Sub
ErrHandle:
        WriteErrLogFile("frmLock", "txtPassWord_KeyUp", Err.Description)
    End Sub
End Class
