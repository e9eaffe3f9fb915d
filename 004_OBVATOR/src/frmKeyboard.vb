''' <summary>
''' Provides an on-screen keyboard that builds a string in txtInput from button clicks. Each letter
''' and digit button appends its own caption to the box, a delete button removes the last character
''' and another button empties it. Two buttons close the form: one keeps the typed text, the other
''' clears it first, so the box is empty after a cancel and holds the typed text after a confirm.
''' txtInput is the only state the handlers share, and they work in whatever order clicks arrive.
''' </summary>
Public Class frmKeyboard


    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        ' The length check is needed because at zero length Mid would get a length of -1 and raise
        ' an ArgumentException.
        If txtInput.TextLength > 0 Then
            ' Keeps characters 1 to length minus 1, so "AB3" (length 3) becomes Mid("AB3", 1, 2) =
            ' "AB"; each click removes exactly one trailing character.
            txtInput.Text = Mid(txtInput.Text, 1, txtInput.TextLength - 1)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Assigning Nothing to a TextBox's Text leaves it as an empty string, so later appends and
        ' the delete handler's length check still work.
        Me.txtInput.Text = Nothing
    End Sub

    Private Sub btnTrue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrue.Click
        ' Closes without touching txtInput, so the text typed so far stays in the box after the
        ' form shuts.
        Me.Close()
    End Sub

    Private Sub btnCanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanel.Click
        ' Clearing before Close matters: if the order were reversed or the line dropped, the
        ' cancelled input would still be in txtInput once the form had closed.
        Me.txtInput.Text = Nothing
        Me.Close()
    End Sub

    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        ' The appended character is the button's current caption, not anything in the handler's
        ' name, so changing a button's Text in the designer changes what it types; += on strings
        ' concatenates, so "A1" plus a caption "x" gives "A1x".
        Me.txtInput.Text += Me.btnQ.Text
    End Sub

    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        Me.txtInput.Text += Me.btnW.Text
    End Sub

    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        Me.txtInput.Text += Me.btnE.Text
    End Sub

    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        Me.txtInput.Text += Me.btnR.Text
    End Sub

    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        Me.txtInput.Text += Me.btnT.Text
    End Sub

    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        Me.txtInput.Text += Me.btnY.Text
    End Sub

    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        Me.txtInput.Text += Me.btnU.Text
    End Sub

    Private Sub BtnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnI.Click
        Me.txtInput.Text += Me.BtnI.Text
    End Sub

    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        Me.txtInput.Text += Me.btnO.Text
    End Sub

    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        Me.txtInput.Text += Me.btnP.Text
    End Sub

    ''' <summary>
    ''' Same pattern as the rest of the letter keys: every key reads its own button, so a new key
    ''' needs its own handler wired through Handles to its own button.
    ''' </summary>
    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        Me.txtInput.Text += Me.btnA.Text
    End Sub

    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        Me.txtInput.Text += Me.btnS.Text
    End Sub

    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        Me.txtInput.Text += Me.btnD.Text
    End Sub

    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        Me.txtInput.Text += Me.btnF.Text
    End Sub

    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        Me.txtInput.Text += Me.btnG.Text
    End Sub

    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        Me.txtInput.Text += Me.btnH.Text
    End Sub

    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        Me.txtInput.Text += Me.btnJ.Text
    End Sub

    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        Me.txtInput.Text += Me.btnK.Text
    End Sub

    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        Me.txtInput.Text += Me.btnL.Text
    End Sub

    ''' <summary>
    ''' Text is only ever added at the end; there is no cursor position, so a letter can't be
    ''' inserted in the middle of the existing string.
    ''' </summary>
    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        Me.txtInput.Text += Me.btnZ.Text
    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        Me.txtInput.Text += Me.btnX.Text
    End Sub

    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        Me.txtInput.Text += Me.btnC.Text
    End Sub

    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        Me.txtInput.Text += Me.btnV.Text
    End Sub

    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        Me.txtInput.Text += Me.btnB.Text
    End Sub

    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        Me.txtInput.Text += Me.btnN.Text
    End Sub

    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        Me.txtInput.Text += Me.btnM.Text
    End Sub

    ''' <summary>
    ''' The digit keys append their captions as text as well, so the result is always a string, and
    ''' nothing here restricts it to numeric content.
    ''' </summary>
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        Me.txtInput.Text += Me.btn0.Text
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        Me.txtInput.Text += Me.btn1.Text
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        Me.txtInput.Text += Me.btn2.Text
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        Me.txtInput.Text += Me.btn3.Text
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        Me.txtInput.Text += Me.btn4.Text
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        Me.txtInput.Text += Me.btn5.Text
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        Me.txtInput.Text += Me.btn6.Text
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        Me.txtInput.Text += Me.btn7.Text
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        Me.txtInput.Text += Me.btn8.Text
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        ' No length limit is enforced by any handler, so repeated clicks keep growing the string
        ' until the TextBox's own MaxLength, if one is set, stops it.
        Me.txtInput.Text += Me.btn9.Text
    End Sub
End Class
