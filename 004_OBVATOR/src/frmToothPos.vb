''' <summary>
''' Lets the user edit a comma-separated tooth-position string that is split into four boxes. On
''' load, Toothpos is passed to ChrToPos along with the position fields, and the boxes and the two
''' check boxes are then filled from those fields. Every edit is checked against the characters held
''' in strPos1–strPos4 and strU1–strU4. The check boxes add or strip the U marker in their pair of
''' boxes. On save, the four boxes are turned back into two-character codes in the order A, B, C, D,
''' written to Toothpos, and the form closes with Flage at 1.
''' </summary>
Public Class frmToothPos
    ''' <summary>
    ''' Holds the position string passed in before the form loads and, after a save, the rebuilt
    ''' string; any other way of closing leaves it unchanged.
    ''' </summary>
    Public Toothpos As String = ""
    Public strPos1 As String = ""   '牙位01
    Public strPos2 As String = ""   '牙位02
    Public strPos3 As String = ""   '牙位03
    Public strPos4 As String = ""   '牙位04
    Public strUp As String = ""   '牙位
    Public strDown As String = ""   '牙位
    Public strU1 As String = ""   '牙位
    Public strU2 As String = ""   '牙位
    Public strU3 As String = ""   '牙位
    Public strU4 As String = ""   '牙位
    Public Flage As Integer = 0   '牙位
    ''' <summary>
    ''' Resets every parsed field and Flage and disables the U check boxes, so Load starts from a
    ''' blank state even when the same form instance is shown again.
    ''' </summary>
    Private Sub ClsAll()
        strPos1 = "" : strPos2 = "" : strPos3 = "" : strPos4 = "" : strUp = ""
        strDown = "" : strU1 = "" : strU2 = "" : strU3 = "" : strU4 = "" : Flage = 0
        chkUp.Enabled = False : chkDown.Enabled = False
        chkUp.Checked = False : chkDown.Checked = False
    End Sub

    Private Sub frmToothPos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClsAll()
        ' With an empty Toothpos nothing is parsed and all strPos/strU fields stay empty, so every
        ' character typed later fails validation.
        If Toothpos <> "" Then
            ChrToPos(Toothpos, strPos1, strPos2, strPos3, strPos4, strUp, strDown, strU1, strU2, strU3, strU4, 0)
            ' The boxes pair positions with U markers crosswise: txtA uses strPos1 with strU2,
            ' txtB uses strPos2 with strU1, and txtC/txtD take fields 4 and 3. Each Text
            ' assignment fires that box's TextChanged handler, which validates against the fields
            ' just filled.
            txtA.Text = strPos1 + strU2 : txtB.Text = strPos2 + strU1
            txtC.Text = strPos4 + strU4 : txtD.Text = strPos3 + strU3
            ' Both statements after Then belong to the single-line If, so the box is enabled and
            ' ticked only when a U marker exists for that pair.
            If strU1 <> "" Or strU2 <> "" Then chkUp.Enabled = True : chkUp.Checked = True
            If strU3 <> "" Or strU4 <> "" Then chkDown.Enabled = True : chkDown.Checked = True
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim nI As Integer = 0
        Dim ToothpositionA As String = ""

        ' Flage is 1 only after a save; ClsAll set it to 0 on load, so a close by any other route
        ' leaves 0.
        Flage = 1
        ' Each character becomes one code: a U or u maps to a fixed code for its box, and any
        ' other character is prefixed with the box's digit. Example: txtA "3U" and txtB "1" give
        ' "13,50,21".
        For nI = 0 To txtA.Text.Length - 1
            If txtA.Text.Substring(nI, 1) = "U" Or txtA.Text.Substring(nI, 1) = "u" Then
                If ToothpositionA = "" Then
                    ToothpositionA = "50"
                Else
                    ToothpositionA += ",50"
                End If
            Else
                If ToothpositionA = "" Then
                    ToothpositionA = "1" + txtA.Text.Substring(nI, 1)
                Else
                    ToothpositionA += ",1" + txtA.Text.Substring(nI, 1)
                End If
            End If
        Next
        For nI = 0 To txtB.Text.Length - 1
            If txtB.Text.Substring(nI, 1) = "U" Or txtB.Text.Substring(nI, 1) = "u" Then
                If ToothpositionA = "" Then
                    ToothpositionA = "59"
                Else
                    ToothpositionA += ",59"
                End If
            Else
                If ToothpositionA = "" Then
                    ToothpositionA = "2" + txtB.Text.Substring(nI, 1)
                Else
                    ToothpositionA += ",2" + txtB.Text.Substring(nI, 1)
                End If
            End If
        Next
        ' txtC is prefixed with 4 and txtD with 3, so the output order A, B, C, D does not follow
        ' the digit order.
        For nI = 0 To txtC.Text.Length - 1
            If txtC.Text.Substring(nI, 1) = "U" Or txtC.Text.Substring(nI, 1) = "u" Then
                If ToothpositionA = "" Then
                    ToothpositionA = "60"
                Else
                    ToothpositionA += ",60"
                End If
            Else
                If ToothpositionA = "" Then
                    ToothpositionA = "4" + txtC.Text.Substring(nI, 1)
                Else
                    ToothpositionA += ",4" + txtC.Text.Substring(nI, 1)
                End If
            End If
        Next
        For nI = 0 To txtD.Text.Length - 1
            If txtD.Text.Substring(nI, 1) = "U" Or txtD.Text.Substring(nI, 1) = "u" Then
                If ToothpositionA = "" Then
                    ToothpositionA = "69"
                Else
                    ToothpositionA += ",69"
                End If
            Else
                If ToothpositionA = "" Then
                    ToothpositionA = "3" + txtD.Text.Substring(nI, 1)
                Else
                    ToothpositionA += ",3" + txtD.Text.Substring(nI, 1)
                End If
            End If
        Next
        ' The built string replaces Toothpos entirely; if all four boxes are empty it becomes
        ' empty.
        Toothpos = ToothpositionA
        Me.Close()
    End Sub

    Private Sub txtA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtA.TextChanged
        Dim nI As Integer = 0
        If txtA.Text <> "" Then
            For nI = 0 To txtA.Text.Length - 1
                ' A character passes if it occurs in strPos1 or equals strU2 ignoring case;
                ' otherwise the box is reset to the full strPos1. That reset fires this handler
                ' again, and the reset text passes because every character comes from strPos1.
                ' Repeated characters are not rejected, so a digit typed twice yields its code
                ' twice on save.
                If strPos1.IndexOf(txtA.Text.Substring(nI, 1)) < 0 And Not String.Equals(strU2, txtA.Text.Substring(nI, 1), StringComparison.CurrentCultureIgnoreCase) Then
                    MsgBox("只能输入该订单产品有的牙位")
                    txtA.Text = strPos1
                    txtA.SelectAll()
                    Exit Sub
                End If
                ' Checking chkUp here fires chkUp_CheckedChanged only if it was unchecked, and
                ' that handler also appends strU1 to txtB when txtB has no U yet.
                If String.Equals(strU2, txtA.Text.Substring(nI, 1), StringComparison.CurrentCultureIgnoreCase) Then
                    chkUp.Enabled = True
                    chkUp.Checked = True
                End If
            Next
        End If
    End Sub

    Private Sub txtB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtB.TextChanged
        Dim nI As Integer = 0
        If txtB.Text <> "" Then
            For nI = 0 To txtB.Text.Length - 1
                ' Same rule as txtA, using strPos2 and strU1.
                If strPos2.IndexOf(txtB.Text.Substring(nI, 1)) < 0 And Not String.Equals(strU1, txtB.Text.Substring(nI, 1), StringComparison.CurrentCultureIgnoreCase) Then
                    MsgBox("只能输入该订单产品有的牙位")
                    txtB.Text = strPos2
                    txtB.SelectAll()
                    Exit Sub
                End If
                If String.Equals(strU1, txtB.Text.Substring(nI, 1), StringComparison.CurrentCultureIgnoreCase) Then
                    chkUp.Enabled = True
                    chkUp.Checked = True
                End If
            Next
        End If
    End Sub

    Private Sub txtC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtC.TextChanged
        Dim nI As Integer = 0
        If txtC.Text <> "" Then
            For nI = 0 To txtC.Text.Length - 1
                ' Same rule for strPos4 and strU4; a match switches on chkDown instead of chkUp.
                If strPos4.IndexOf(txtC.Text.Substring(nI, 1)) < 0 And Not String.Equals(strU4, txtC.Text.Substring(nI, 1), StringComparison.CurrentCultureIgnoreCase) Then
                    MsgBox("只能输入该订单产品有的牙位")
                    txtC.Text = strPos4
                    txtC.SelectAll()
                    Exit Sub
                End If
                If String.Equals(strU4, txtC.Text.Substring(nI, 1), StringComparison.CurrentCultureIgnoreCase) Then
                    chkDown.Enabled = True
                    chkDown.Checked = True
                End If
            Next
        End If
    End Sub

    Private Sub txtD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtD.TextChanged
        Dim nI As Integer = 0
        If txtD.Text <> "" Then
            For nI = 0 To txtD.Text.Length - 1
                ' Same rule for strPos3 and strU3, also driving chkDown.
                If strPos3.IndexOf(txtD.Text.Substring(nI, 1)) < 0 And Not String.Equals(strU3, txtD.Text.Substring(nI, 1), StringComparison.CurrentCultureIgnoreCase) Then
                    MsgBox("只能输入该订单产品有的牙位")
                    txtD.Text = strPos3
                    txtD.SelectAll()
                    Exit Sub
                End If
                If String.Equals(strU3, txtD.Text.Substring(nI, 1), StringComparison.CurrentCultureIgnoreCase) Then
                    chkDown.Enabled = True
                    chkDown.Checked = True
                End If
            Next
        End If
    End Sub

    Private Sub chkUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUp.CheckedChanged
        ' Unchecking strips every U, upper or lower case, from both upper boxes; each Text
        ' assignment reruns that box's validation.
        If chkUp.Checked = False Then
            txtA.Text = txtA.Text.Replace("U", "")
            txtB.Text = txtB.Text.Replace("U", "")
            txtA.Text = txtA.Text.Replace("u", "")
            txtB.Text = txtB.Text.Replace("u", "")
        Else
            ' A marker is appended only to a box that holds none, so rechecking never doubles it;
            ' with an empty strU2 nothing is added.
            If txtA.Text.IndexOf("U") < 0 And txtA.Text.IndexOf("u") < 0 Then txtA.Text += strU2
            If txtB.Text.IndexOf("U") < 0 And txtB.Text.IndexOf("u") < 0 Then txtB.Text += strU1
        End If
    End Sub

    Private Sub chkDown_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDown.CheckedChanged
        ' Mirrors chkUp for the lower boxes, appending strU4 to txtC and strU3 to txtD.
        If chkDown.Checked = False Then
            txtC.Text = txtC.Text.Replace("U", "")
            txtD.Text = txtD.Text.Replace("U", "")
            txtC.Text = txtC.Text.Replace("u", "")
            txtD.Text = txtD.Text.Replace("u", "")
        Else
            If txtC.Text.IndexOf("U") < 0 And txtC.Text.IndexOf("u") < 0 Then txtC.Text += strU4
            If txtD.Text.IndexOf("U") < 0 And txtD.Text.IndexOf("u") < 0 Then txtD.Text += strU3
        End If
    End Sub
End Class
