''' <summary>
''' A dialog for editing tooth positions in four quadrant text boxes, with Toothpos serving as both
''' the input and the result. On load, Toothpos and ten string fields are passed to ChrToPos, and
''' those fields fill txtA to txtD. Each box accepts only characters found in strAllPos. Two
''' checkboxes add or strip a "U" marker on the upper pair (txtA, txtB) or the lower pair (txtC,
''' txtD). Save encodes the boxes into a comma-separated code list in Toothpos and closes the form,
''' so the caller reads Toothpos and Flage after the dialog ends.
''' </summary>
Public Class frmToothPosAll

    ''' <summary>
    ''' Set by the caller before the form loads, and overwritten by Save with the encoded list, for
    ''' example "11,12,50".
    ''' </summary>
    Public Toothpos As String = ""
    Public strPos1 As String = ""
    Public strPos2 As String = ""
    Public strPos3 As String = ""
    Public strPos4 As String = ""
    Public strUp As String = ""
    Public strDown As String = ""
    Public strU1 As String = ""
    Public strU2 As String = ""
    Public strU3 As String = ""
    Public strU4 As String = ""
    Public Flage As Integer = 0 '0打开修改牙位窗体,1关闭修改牙位窗体
    ''' <summary>
    ''' Every character typed into a box must occur in this string, which holds the digits 1 to 8
    ''' plus lower and upper case u.
    ''' </summary>
    Dim strAllPos As String = "12345678uU" '默认的牙位字符串

    '清空全局变量
    Private Sub ClsAll()
        ' Resetting Flage to 0 here means that closing the form without saving leaves Flage at 0.
        strPos1 = "" : strPos2 = "" : strPos3 = "" : strPos4 = "" : strUp = "" : strDown = ""
        strU1 = "" : strU2 = "" : strU3 = "" : strU4 = ""
        Flage = 0
    End Sub

    Private Sub frmToothPosAll_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Save writes an empty Toothpos before rejecting an empty selection, so closing with X
        ' after that rejection resets Flage to 0.
        Try
            '如果点击X关闭按钮则改变Flage的值
            If Toothpos.Trim = "" Then
                Flage = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmToothPosAll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ClsAll()
        ' The ten fields are cleared first, so any field ChrToPos leaves unset is blank rather
        ' than stale.
        ChrToPos(Toothpos, strPos1, strPos2, strPos3, strPos4, strUp, strDown, strU1, strU2, strU3, strU4, 0)
        If Toothpos <> "" Then
            ' The boxes are filled only when there is an incoming value. Box A takes strPos1 with
            ' strU2, and box B takes strPos2 with strU1.
            txtA.Text = strPos1 + strU2
            txtB.Text = strPos2 + strU1
            txtC.Text = strPos4 + strU4
            txtD.Text = strPos3 + strU3
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim n As Integer = 0 '循环用参数
        Dim str As String = ""
        ' This is set before the empty check, so Flage is already 1 even when the save is
        ' rejected.
        Flage = 1

        ' The four boxes are encoded in the order A, B, C, D with prefixes 1, 2, 4, 3. A U marker
        ' maps to 50, 59, 60 or 69 respectively. For example, txtA "12U" with txtD "8u" gives
        ' "11,12,50,38,69".
        For n = 0 To txtA.Text.Length - 1 Step 1
            If txtA.Text.Substring(n, 1) = "U" Or txtA.Text.Substring(n, 1) = "u" Then '如果牙位中有智齿
                If str = "" Then
                    str = "50"
                Else
                    str = str & ",50"
                End If
            Else
                If str = "" Then
                    str = "1" & txtA.Text.Substring(n, 1)
                Else
                    str = str & ",1" & txtA.Text.Substring(n, 1)
                End If
            End If
        Next

        For n = 0 To txtB.Text.Length - 1 Step 1
            If txtB.Text.Substring(n, 1) = "U" Or txtB.Text.Substring(n, 1) = "u" Then '如果牙位中有智齿
                If str = "" Then
                    str = "59"
                Else
                    str = str & ",59"
                End If
            Else
                If str = "" Then
                    str = "2" & txtB.Text.Substring(n, 1)
                Else
                    str = str & ",2" & txtB.Text.Substring(n, 1)
                End If
            End If
        Next

        For n = 0 To txtC.Text.Length - 1 Step 1
            If txtC.Text.Substring(n, 1) = "U" Or txtC.Text.Substring(n, 1) = "u" Then '如果牙位中有智齿
                If str = "" Then
                    str = "60"
                Else
                    str = str & ",60"
                End If
            Else
                If str = "" Then
                    str = "4" & txtC.Text.Substring(n, 1)
                Else
                    str = str & ",4" & txtC.Text.Substring(n, 1)
                End If
            End If
        Next

        For n = 0 To txtD.Text.Length - 1 Step 1
            If txtD.Text.Substring(n, 1) = "U" Or txtD.Text.Substring(n, 1) = "u" Then '如果牙位中有智齿
                If str = "" Then
                    str = "69"
                Else
                    str = str & ",69"
                End If
            Else
                If str = "" Then
                    str = "3" & txtD.Text.Substring(n, 1)
                Else
                    str = str & ",3" & txtD.Text.Substring(n, 1)
                End If
            End If
        Next
        '把牙位存入Toothpos
        Toothpos = str
        ' Toothpos is already assigned at this point, so an all-empty save leaves it as "" while
        ' the form stays open.
        If str = "" Then
            MsgBox("至少保留一位牙位")
            Exit Sub
        End If
        ' Closing raises FormClosed, and because Toothpos is non-empty there, Flage keeps the
        ' value 1.
        Me.Close() '关闭
    End Sub

    Private Sub txtA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtA.TextChanged
        Dim intLoop As Integer = 0
        If txtA.Text <> "" Then '如果不是空
            For intLoop = 0 To txtA.Text.Length - 1 Step 1 '循环文本字符串每一个字符
                ' A single disallowed character such as "9" or "0" clears the whole box. Clearing
                ' fires this handler again, but the empty text skips the loop.
                If strAllPos.IndexOf(txtA.Text.Substring(intLoop, 1)) < 0 Then
                    MsgBox("请输入正确的牙位")
                    txtA.Text = ""
                    txtA.SelectAll()
                    Exit Sub
                End If
            Next
        End If
    End Sub

    Private Sub txtB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtB.TextChanged
        Dim intLoop As Integer = 0
        If txtB.Text <> "" Then '如果不是空
            For intLoop = 0 To txtB.Text.Length - 1 Step 1 '循环文本字符串每一个字符
                ' Uses the same rule as txtA: any character outside strAllPos empties the box.
                If strAllPos.IndexOf(txtB.Text.Substring(intLoop, 1)) < 0 Then
                    MsgBox("请输入正确的牙位")
                    txtB.Text = ""
                    txtB.SelectAll()
                    Exit Sub
                End If
            Next
        End If
    End Sub

    Private Sub txtC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtC.TextChanged
        Dim intLoop As Integer = 0
        If txtC.Text <> "" Then '如果不是空
            For intLoop = 0 To txtC.Text.Length - 1 Step 1 '循环文本字符串每一个字符
                ' Uses the same rule as txtA: any character outside strAllPos empties the box.
                If strAllPos.IndexOf(txtC.Text.Substring(intLoop, 1)) < 0 Then
                    MsgBox("请输入正确的牙位")
                    txtC.Text = ""
                    txtC.SelectAll()
                    Exit Sub
                End If
            Next
        End If
    End Sub

    Private Sub txtD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtD.TextChanged
        Dim intLoop As Integer = 0
        If txtD.Text <> "" Then '如果不是空
            For intLoop = 0 To txtD.Text.Length - 1 Step 1 '循环文本字符串每一个字符
                ' Uses the same rule as txtA: any character outside strAllPos empties the box.
                If strAllPos.IndexOf(txtD.Text.Substring(intLoop, 1)) < 0 Then
                    MsgBox("请输入正确的牙位")
                    txtD.Text = ""
                    txtD.SelectAll()
                    Exit Sub
                End If
            Next
        End If
    End Sub
    Private Sub chkUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUp.CheckedChanged
        If chkUp.Checked = False Then
            ' Both letter cases are stripped. Each assignment re-runs the TextChanged check, which
            ' passes because only allowed characters remain.
            txtA.Text = txtA.Text.Replace("U", "")
            txtB.Text = txtB.Text.Replace("U", "")
            txtA.Text = txtA.Text.Replace("u", "")
            txtB.Text = txtB.Text.Replace("u", "")
        Else
            ' The marker is appended only when neither case is present, so repeated toggling never
            ' adds a second U, which Save would otherwise encode twice.
            If txtA.Text.IndexOf("U") < 0 And txtA.Text.IndexOf("u") < 0 Then
                txtA.Text = txtA.Text + "U"
            End If

            If txtB.Text.IndexOf("U") < 0 And txtB.Text.IndexOf("u") < 0 Then
                txtB.Text = txtB.Text + "U"
            End If
        End If
    End Sub

    Private Sub chkDown_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDown.CheckedChanged
        ' Mirrors chkUp for the lower boxes, whose markers Save encodes as 60 and 69.
        If chkDown.Checked = False Then
            txtC.Text = txtC.Text.Replace("U", "")
            txtD.Text = txtD.Text.Replace("U", "")
            txtC.Text = txtC.Text.Replace("u", "")
            txtD.Text = txtD.Text.Replace("u", "")
        Else
            If txtC.Text.IndexOf("U") < 0 And txtC.Text.IndexOf("u") < 0 Then
                txtC.Text = txtC.Text + "U"
            End If

            If txtD.Text.IndexOf("U") < 0 And txtD.Text.IndexOf("u") < 0 Then
                txtD.Text = txtD.Text + "U"
            End If
        End If
    End Sub
End Class
