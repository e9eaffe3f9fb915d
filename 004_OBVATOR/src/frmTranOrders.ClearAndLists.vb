Partial Public Class frmTranOrders
    Inherits System.Windows.Forms.Form

    '清空录入内容
    Private Sub clsAll()
        ' ClearInput walks the form's whole control tree. The attachment list and the two date
        ' pickers are reset separately because they are not text boxes, combo boxes or check
        ' boxes.
        ClearInput(Me)
        lstAnnex.Items.Clear()
        dtpStart.Value = Now
        dtpEnd.Value = Now
    End Sub

    ''' <summary>
    ''' Only controls that are not text boxes, combo boxes or check boxes are descended into.
    ''' Containers such as panels and group boxes are therefore cleared at any depth.
    ''' </summary>
    Private Sub ClearInput(ByVal ctlParent As Control)
        For Each ctl As Control In ctlParent.Controls
            If TypeOf ctl Is TextBox Then
                CType(ctl, TextBox).Clear()
            ElseIf TypeOf ctl Is ComboBox Then
                ' A DropDownList combo takes no free text, so it is cleared by dropping the
                ' selection. Editable combos are cleared by blanking their text.
                If CType(ctl, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then CType(ctl, ComboBox).SelectedIndex = -1 Else ctl.Text = ""
            ElseIf TypeOf ctl Is CheckBox Then
                CType(ctl, CheckBox).Checked = False
            ElseIf ctl.HasChildren Then
                ClearInput(ctl)
            End If
        Next
    End Sub

    Private Sub getPar()
        lblTryKindDef.Text = gstrTryKind
    End Sub

    Private Sub selectHName()
        ResultToCBO(cboHName, "select Name from Hospital where Isnull(IsExist,0)<>1 order by Name", 0)
    End Sub

    Private Sub getArea()
        ResultToCBO(cboArea, "select distinct Area from Hospital where Isnull(Area,'')<>'' order by Area", 0)
    End Sub

    Private Sub selectMaterial()
        ResultToCBO(cboMaterial1, "select distinct Name from PJ where IsMaterial=1 and Name is not null and Isnull(IsDelete,0)=0", 0)
    End Sub

    Private Sub selectKind()
        ResultToCBO(cboKind, "select distinct Kind from Product where IsInvalid<>1 and Isnull(Kind,'')<>''", 1)
    End Sub

    Private Sub selectPro()
        ResultToCBO(cboPro, "select Name from Product where IsInvalid<>1 order by Name", 0)
    End Sub

    Private Sub selectColor()
        ResultToCBO(cboColor, "select Code from Color", 0)
    End Sub

    Private Sub selectQuality()
        ResultToCBO(cboMQuality, "select Value1 from SystemSet where Kind='MQuality'", 0)
    End Sub

    Private Sub selectAnnex()
        ResultToCBO(cboAnnex, "select Value1 from SystemSet where Kind='MAnnex'", 0)
    End Sub

    Private Sub selectProKind()
        ResultToCBO(cboProKind, "select Value1 from SystemSet where Kind='ProKind' order by ID", 0)
    End Sub

    Private Sub selectBoxColor()
        ResultToCBO(cboBoxColor, "select distinct BoxColor from Mechanic where Isnull(BoxColor,'')<>'' order by BoxColor", 0)
    End Sub

    '附件：逗号分隔的附件名列入附件表
    Private Sub getEnclosed(ByVal strEnclosed As String)
        lstAnnex.Items.Clear()
        ' Each piece is trimmed and blank pieces are skipped, so "a, ,b," adds two entries, "a"
        ' and "b". Repeated names are all added.
        For Each strItem As String In strEnclosed.Split(","c)
            If strItem.Trim <> "" Then lstAnnex.Items.Add(strItem.Trim)
        Next
    End Sub
End Class
