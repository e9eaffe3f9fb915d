' Backs a Windows Forms editor for hospital customer records and their price lists. On load it
' positions the window against sizePForm, then hides or disables the price, save, delete, export
' and print controls according to single-character flags in gUserPurview. It then fills the lookup
' combos, reads the XML settings and loads the initial product and province data. getpar then
' loads the HospitalPrice setting into Value and marks which entries of the shared hopitalOptions
' table are required, so those flags are shared by every instance and reflect the most recent
' load. Closing clears blnDefHospital and g_blnSearch and hides the helper textbox.
Partial Public Class frmDefHospital
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdChangePrice As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cboSex As System.Windows.Forms.ComboBox
    Friend WithEvents txtDName As System.Windows.Forms.TextBox
    Friend WithEvents msgPrice As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cboName As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdSavePrice As System.Windows.Forms.Button
    Friend WithEvents cmdDelPrice As System.Windows.Forms.Button
    Friend WithEvents cmdCopyPtoAll As System.Windows.Forms.Button
    Friend WithEvents cmdPriceSaveAs As System.Windows.Forms.Button
    Friend WithEvents cmdPrintPrice As System.Windows.Forms.Button
    Friend WithEvents chkShowPrice As System.Windows.Forms.CheckBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Lblstyle As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Holds the HospitalPrice setting as an integer, read in getpar; CInt throws if the stored
    ''' value isn't numeric, and the Load handler's Catch then reports it.
    ''' </summary>
    Private Value As Integer
    ''' <summary>
    ''' Pairs each field label with the name of its input control; getpar sets isRequired on these
    ''' shared objects, so the flags persist across form instances until the next load.
    ''' </summary>
    Public Shared hopitalOptions As Model.BookOption() = New Model.BookOption() _
      {New Model.BookOption("地区", "cboArea"), New Model.BookOption("地区编码", "txtAreaCode"), New Model.BookOption("编码", "txtNameCode"), _
       New Model.BookOption("电话", "txtHTel"), New Model.BookOption("传真", "txtHFax"), New Model.BookOption("地址", "txtAddress"), _
       New Model.BookOption("业务员", "cboSalesMan"), New Model.BookOption("所属国家", "cboCountry"), New Model.BookOption("客户类型", "cboCusKind"), _
       New Model.BookOption("付款方式", "cboPayKind"), New Model.BookOption("市", "cboCity"), New Model.BookOption("县/区", "cboCounty"), _
       New Model.BookOption("备注", "txtHRemark")}

    Private Sub frmDefHospital_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Top takes a quarter of the spare height and Left half the spare width, e.g. an
            ' 800-high parent and a 400-high form give Top = (800 - 400) / 4 = 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2

            Lblstyle.Visible = False
            ' When the flag at index 28 isn't "1", the grid, the show-price checkbox and the copy
            ' and change-price buttons are hidden; the panels take the now-false Enabled value, so
            ' they hide too.
            If gUserPurview.Substring(28, 1) = "1" Then '留价
            Else
                msgPrice.Visible = False
                chkShowPrice.Enabled = False
                chkShowPrice.Checked = False
                Me.Panel3.Visible = chkShowPrice.Enabled
                Me.Panel4.Visible = chkShowPrice.Enabled
                cmdCopyPtoAll.Visible = False
                cmdChangePrice.Visible = False
            End If

            If gUserPurview.Substring(84, 1) <> "1" Then
                cmdPriceSaveAs.Enabled = False
            End If
            If gUserPurview.Substring(85, 1) <> "1" Then
                cmdPrintPrice.Enabled = False
            End If

            ' Index 67 is compared with a number rather than a string, so the character is
            ' converted numerically; a non-digit there raises an error that is caught below.
            If gUserPurview.Substring(67, 1) = 0 Then  '医院
                cmdSave.Enabled = False
                cmdSavePrice.Enabled = False
            End If

            If gUserPurview.Substring(30, 1) = "0" Then '删除
                cmdDelPrice.Enabled = False
                cmdDel.Enabled = False
            End If

            ' A "0" at index 28 also disables the copy and change-price buttons, which the earlier
            ' branch has already hidden for any value other than "1".
            If gUserPurview.Substring(28, 1) = "0" Then
                cmdCopyPtoAll.Enabled = False
                cmdChangePrice.Enabled = False
            End If

            getToothPro()
            selectHos("select Name from Hospital where 0=0")  '读主医院信息表

            selectSalesMan("")
            selectPayKind()
            getCountry()

            ReadXML()

            getProKind()
            getCusKind()  '获取客户类型
            getPrice_Name() '价格套餐Combox
            getRPrice_Name()
            getProName()

            selectPro()
            ' Index 0 needs cboSex to hold at least one item; an empty list throws and skips the
            ' rest of the setup, including getpar.
            cboSex.SelectedIndex = 0
            initProvinceInfo()


            Me.ActiveControl = cboName

            ' getpar runs after every lookup has loaded, and the open is logged only if every
            ' earlier step succeeded.
            getpar()
            SaveOperatLog("Hospital", "打开", "打开医院录入界面。", 0)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmDefHospital", "frmDefHospital_Load", Err.Description)
        End Try
    End Sub

    Private Sub getpar()
        Dim str As String = ""
        Dim dt As New DataTable()

        Value = CInt(GetFirstRecord("select value1 from systemset where kind ='HospitalPrice'", 1, 0))

        str = "select Value1 from SystemSet where Kind='HospitalRequireOption'"
        dt = DataS(str)
        ' All flags are cleared first, so options no longer listed in SystemSet stop being
        ' required instead of keeping a flag set by an earlier load.
        For Each opt As Model.BookOption In frmDefHospital.hopitalOptions
            opt.isRequired = False
        Next

        ' Each row names one required option by its label; a name that matches no option is
        ' ignored, and duplicate rows only set the same flag again.
        For Each dr As DataRow In dt.Rows
            For Each opt As Model.BookOption In frmDefHospital.hopitalOptions
                If opt.name = dr(0).ToString() Then
                    opt.isRequired = True
                    Exit For
                End If
            Next
        Next
    End Sub

    Private Sub frmDefHospital_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' These global flags are cleared on every close, so they don't stay set after the
            ' window is gone.
            blnDefHospital = False
            txtDName.Clear()
            txt1.Visible = False
            g_blnSearch = False

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmDefHospital", "frmDefHospital_Closing", Err.Description)
        End Try
    End Sub

End Class
