#Region "Imports"
Imports System.Security.Cryptography.SHA512
Imports Microsoft.Win32.RegistryKey

Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.Management

Imports System.Text
Imports System.Security.Cryptography
#End Region
Partial Public Class frmReg
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Raw hardware ID from GetHardID, filled by initFrm on load; the registration check uses this
    ''' raw value, while txtID shows only its encrypted form.
    ''' </summary>
    Dim strDiskID As String
    Dim IsShow As String
    ''' <summary>
    ''' Outcome left on the form after it closes: 1 means the password matched, 2 means it did not,
    ''' 0 comes from cmdTest and 3 from cmdClose.
    ''' </summary>
    Public intResult As Integer = 0
    ' Reference the appropriate name space
    Dim rkey As Microsoft.Win32.RegistryKey
    ''' <summary>
    ''' initFrm must run before any button click, because cmdOk_Click relies on the strDiskID it
    ''' fills. Every control then gets the same tooltip telling the user how to obtain a
    ''' registration code by phone or e-mail.
    ''' </summary>
    Private Sub frmReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call initFrm()
            tlpMsg.SetToolTip(txtID, "注册方法：您可以通过电话（" & g_strTel & "）或E-mail（" & g_strEmail & "）获得注册码。")
            tlpMsg.SetToolTip(txtName, "注册方法：您可以通过电话（" & g_strTel & "）或E-mail（" & g_strEmail & "）获得注册码。")
            tlpMsg.SetToolTip(txtPass, "注册方法：您可以通过电话（" & g_strTel & "）或E-mail（" & g_strEmail & "）获得注册码。")
            tlpMsg.SetToolTip(chkShow, "注册方法：您可以通过电话（" & g_strTel & "）或E-mail（" & g_strEmail & "）获得注册码。")
            tlpMsg.SetToolTip(cmdOk, "注册方法：您可以通过电话（" & g_strTel & "）或E-mail（" & g_strEmail & "）获得注册码。")
            tlpMsg.SetToolTip(cmdTest, "注册方法：您可以通过电话（" & g_strTel & "）或E-mail（" & g_strEmail & "）获得注册码。")
            tlpMsg.SetToolTip(cmdClose, "注册方法：您可以通过电话（" & g_strTel & "）或E-mail（" & g_strEmail & "）获得注册码。")
        Catch ex As Exception
            MsgBox(ex.Message)
            ''写错误日志
            WriteErrLogFile("frmReg", "frmReg_Load", GetHardID() & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the expected code from the hardware ID and the entered name, and accepts any
    ''' password that contains it.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            If txtID.Text = "" Or txtName.Text = "" Or txtPass.Text = "" Then Me.Close()
            ' The GB2312 bytes of the disk ID followed by the name are Base64-encoded; a 10-byte
            ' input gives 16 characters, and 24 or more bytes give at least 32.
            Dim bytData() As Byte = System.Text.Encoding.GetEncoding("Gb2312").GetBytes(strDiskID & txtName.Text)
            Dim TmpStr As String
            TmpStr = Convert.ToBase64String(bytData)
            ' The expected code is capped at 32 characters, so only the first 24 input bytes
            ' affect it; shorter input keeps the whole Base64 string.
            If TmpStr.Length >= 32 Then
                TmpStr = TmpStr.Substring(0, 32)
            End If
            ' IndexOf is a substring test, so extra characters before or after the code in txtPass
            ' still pass.
            If txtPass.Text.IndexOf(TmpStr) >= 0 Then
                intResult = 1
            Else
                intResult = 2
            End If
            If intResult = 1 Then
                Call SaveXML()
                MsgBox("注册成功。")
                MessageBox.Show("注册成功。如果您需要口腔门诊软件、内窥镜、牙科设备、材料等，请和我们联系，电话：0000-00000000、00000000，网址：www.sample.example，E_mail：support@sample.example", "系统提示")
            End If
            Me.Close()
        Catch ex As Exception
            ''写错误日志
            WriteErrLogFile("frmReg", "cmdOk_Click", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' In the second top-level node of regedit.xml, the first three children hold the encoded ID,
    ''' the plain name and the encoded password; the file must already have that shape.
    ''' </summary>
    Private Function SaveXML()
        Dim hc As New HashCode
        xmlInfo.Load(Application.StartupPath & "\regedit.xml")
        xmlInfo.ChildNodes.Item(1).ChildNodes.Item(0).InnerText = hc.DESEncode(txtID.Text)
        xmlInfo.ChildNodes.Item(1).ChildNodes.Item(1).InnerText = txtName.Text
        xmlInfo.ChildNodes.Item(1).ChildNodes.Item(2).InnerText = hc.DESEncode(txtPass.Text)
        xmlInfo.Save(Application.StartupPath & "\regedit.xml")

    End Function

    Private Function initFrm()
        strDiskID = GetHardID()

        ' The displayed machine ID is the encrypted hardware ID, not the raw value used by the
        ' check.
        Dim enc As New MyEncrypt
        enc("ENCRYPT_KEY_PLACEHOLDER") = "ENCRYPT_KEY_PLACEHOLDER"
        txtID.Text = enc.Encrypt(strDiskID)

        xmlInfo.Load(Application.StartupPath & "\regedit.xml")
        IsShow = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).InnerText
        ' Setting Checked here raises chkShow_CheckedChanged, which writes "No" back and saves the
        ' file again.
        If IsShow = "No" Then
            chkShow.Checked = True
        End If

    End Function

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Try
            intResult = 0
            Me.Close()
        Catch ex As Exception
            ''写错误日志
            WriteErrLogFile("frmReg", "cmdTest_Click", ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            intResult = 3
            Me.Close()
        Catch ex As Exception
            ''写错误日志
            WriteErrLogFile("frmReg", "cmdClose_Click", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A checked box stores "No" in the fourth child of the same node, and an unchecked box stores
    ''' "Yes". It saves at once, reusing the document that initFrm loaded.
    ''' </summary>
    Private Sub chkShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShow.CheckedChanged
        Try
            If chkShow.Checked = True Then
                IsShow = "No"
            Else
                IsShow = "Yes"
            End If
            xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).InnerText = IsShow
            xmlInfo.Save(Application.StartupPath & "\regedit.xml")
        Catch ex As Exception
            ''写错误日志
            WriteErrLogFile("frmReg", "chkShow_CheckedChanged", ex.Message)
        End Try
    End Sub
End Class
