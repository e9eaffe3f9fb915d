''' <summary>
''' 工序录入 (frmNewProcess): the order number typed on the on-screen keyboard.
''' </summary>
<Collection("OBVATOR")>
Public Class NewProcessTests
    Private ReadOnly fx As ObvatorFixture

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

    ''' <summary>The number typed and confirmed on the keyboard is taken into the order box and checked.</summary>
    <Fact>
    Public Sub Keyboard_OrderNumberConfirmed_IsTaken()
        fx.Main.mnuProcess.PerformClick()
        Dim f As frmNewProcess = g_frmProcess
        Using dlg As New Dialogs("OK")
            OnModal(Of frmKeyboard)(Sub(k)
                                        k.txtInput.Text = "H7K1"
                                        k.btnTrue.PerformClick()
                                    End Sub, Sub() Raise(f.picKeyboard, "OnClick", EventArgs.Empty))
            Assert.Equal("H7K1", f.txtFactureNO.Text)
            Assert.Equal({"请先输入审核人信息！"}, dlg.Texts)       'no assessor yet: the number is checked
        End Using
        f.Close()
    End Sub
End Class
