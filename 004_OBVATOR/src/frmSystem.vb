Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports WarehouseMe.class2
Partial Public Class frmSystem
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in this class hook these controls through Handles clauses.
    ''' Renaming a field or dropping WithEvents breaks every handler that names it. Assigning a new
    ''' control to the field moves the handlers to that instance. Friend access lets other code in
    ''' this assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    ''' <summary>
    ''' The imported Excel interop namespace has its own Button, Label, CheckBox, ListBox and
    ''' GroupBox types, so these declarations spell out System.Windows.Forms to keep each type name
    ''' unambiguous.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Items holds plain Objects, and each one is drawn with its ToString unless DisplayMember is
    ''' set. Storing a custom object therefore shows whatever that object's ToString returns.
    ''' </summary>
    Friend WithEvents lstPar As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Clicking the button moves focus off the current control. When CausesValidation stays True,
    ''' that control's Leave and Validating events run before this button's Click handler, so a
    ''' Validating handler that cancels can stop the click.
    ''' </summary>
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Hiding a panel hides all of its child controls too. While the panel is hidden, each child's
    ''' Visible property reads False even if the child's own setting is True.
    ''' </summary>
    Friend WithEvents pnlBooking As System.Windows.Forms.Panel
    ''' <summary>
    ''' With no entry chosen, a ComboBox reports SelectedIndex -1 and SelectedItem Nothing. Code
    ''' reading a choice must handle both before using the value.
    ''' </summary>
    Friend WithEvents cboBookingNO As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' With DropDownStyle set to DropDown, the user can type text that matches no item. Text then
    ''' holds that text while SelectedIndex stays -1, so reading Text and reading SelectedItem can
    ''' give different answers.
    ''' </summary>
    Friend WithEvents cboPriced As System.Windows.Forms.ComboBox
    Friend WithEvents pnlOutSet As System.Windows.Forms.Panel
    ''' <summary>
    ''' Setting SelectedIndex or SelectedItem from code raises SelectedIndexChanged just as a user
    ''' choice does. Any handler on this box therefore also runs while the form fills in stored
    ''' values.
    ''' </summary>
    Friend WithEvents cboOutKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlReDoReason As System.Windows.Forms.Panel
    ''' <summary>
    ''' ctmMsg and the other ContextMenu/MenuItem fields use the older menu model. They attach
    ''' through a control's ContextMenu property, while ContextMenuStrip1 and ContextMenuStrip2
    ''' attach through ContextMenuStrip, and the two kinds do not share items.
    ''' </summary>
    Friend WithEvents ctmMsg As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' A MenuItem Click does not say which control was right-clicked. The parent ContextMenu's
    ''' SourceControl property gives that control when one menu is shared by several lists.
    ''' </summary>
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' Clearing Items drops any selection, so SelectedIndex reads -1 until an item is chosen again.
    ''' </summary>
    Friend WithEvents cboProPriceKind As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A control has only one parent at a time. Adding it to another container's Controls
    ''' collection removes it from this panel.
    ''' </summary>
    Friend WithEvents pnlProcedure As System.Windows.Forms.Panel
    ''' <summary>
    ''' One menu instance assigned to several controls stays a single shared object, so its items
    ''' raise the same Click handlers whichever control opened it.
    ''' </summary>
    Friend WithEvents ctmMsgMP As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuMPDel As System.Windows.Forms.MenuItem
    Friend WithEvents pnlToothPro As System.Windows.Forms.Panel
    Friend WithEvents lstAnnex As System.Windows.Forms.ListBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text returns an empty string rather than Nothing. A blank check must test for "" or
    ''' whitespace, not for Nothing.
    ''' </summary>
    Friend WithEvents txtAnnex As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Items.Contains and Items.IndexOf compare with Equals. For strings that comparison is
    ''' case-sensitive and ordinal, so "Abc" and "abc" count as different entries.
    ''' </summary>
    Friend WithEvents lstMQuality As System.Windows.Forms.ListBox
    Friend WithEvents txtMQuality As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A single ToolTip component serves many controls, with text set per control through
    ''' SetToolTip.
    ''' </summary>
    Friend WithEvents tlpMSG As System.Windows.Forms.ToolTip
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtProKind As System.Windows.Forms.TextBox
    Friend WithEvents lstProKind As System.Windows.Forms.ListBox
    Friend WithEvents pnlComInfo As System.Windows.Forms.Panel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaxLength limits only what the user types. Text assigned from code is not cut to that
    ''' length, so stored values can be longer than the box allows for typing.
    ''' </summary>
    Friend WithEvents txtCapName As System.Windows.Forms.TextBox
    Friend WithEvents txtCapTel As System.Windows.Forms.TextBox
    Friend WithEvents txtCapNo1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCapNo2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCapFax As System.Windows.Forms.TextBox
    Friend WithEvents txtCapAddress As System.Windows.Forms.TextBox
    ''' <summary>
    ''' When Multiline is on, line breaks inside Text are CR LF pairs. The Lines property splits the
    ''' text on them, so a single-line reader may see embedded break characters.
    ''' </summary>
    Friend WithEvents txtCapAD As System.Windows.Forms.TextBox
    ''' <summary>
    ''' An Image created with Image.FromFile keeps its source file open until that Image is
    ''' disposed. Replacing this picture without disposing the old Image leaves the file locked.
    ''' </summary>
    Friend WithEvents picCapLog As System.Windows.Forms.PictureBox
    Friend WithEvents cmdCapLogInput As System.Windows.Forms.Button
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a file. On cancel the result
    ''' is Cancel, so FileName should be read only after OK. Filter takes "description|pattern"
    ''' pairs joined by further bars.
    ''' </summary>
    Friend WithEvents ofdPic As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtWeb As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Setting Checked from code raises CheckedChanged just as a click does. Handlers on this box
    ''' and the other option boxes therefore also run when saved settings are loaded into them.
    ''' </summary>
    Friend WithEvents chkRemindUnDefCus As System.Windows.Forms.CheckBox
    Friend WithEvents chkRemindUnDefPro As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' Numeric settings such as this one arrive as free text. An empty or non-numeric entry makes
    ''' Integer.Parse throw FormatException and CInt throw InvalidCastException, so conversions must
    ''' allow for blanks.
    ''' </summary>
    Friend WithEvents txtPreDoDay As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtFNMax As System.Windows.Forms.TextBox
    Friend WithEvents pnlProduce As System.Windows.Forms.Panel
    Friend WithEvents lstBoxColor As System.Windows.Forms.ListBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtBoxColor As System.Windows.Forms.TextBox
    Friend WithEvents cboBoxColorDay As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Checked reads True both for CheckState.Checked and for CheckState.Indeterminate.
    ''' Indeterminate is only reachable by a click when ThreeState is on, but code can still set it.
    ''' </summary>
    Friend WithEvents chkAutoIndex As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowDefProOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmployDept As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsNotChangeFTime As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' msgDeptPeople is a hosted ActiveX grid, not a managed control. The MSFlexGrid COM control
    ''' must be registered on the machine, or the form fails when it creates this grid. Its rows and
    ''' columns use the grid's own API, not the DataGridView API.
    ''' </summary>
    Friend WithEvents msgDeptPeople As AxMSFlexGridLib.AxMSFlexGrid
    ''' <summary>
    ''' Once DataSource is set, Items cannot be changed directly, and Add or Clear throws
    ''' ArgumentException. Changes must then go through the bound source, or DataSource must first
    ''' be set to Nothing.
    ''' </summary>
    Friend WithEvents cboDeptOperator As System.Windows.Forms.ComboBox
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents chkDivision As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' DateTimePicker.Value always holds a DateTime and is never Nothing. A blank date can only be
    ''' expressed through the Checked state, and only when ShowCheckBox is on.
    ''' </summary>
    Friend WithEvents dtpDivision As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents cmdDelAll As System.Windows.Forms.Button
    Friend WithEvents cmdAddAll As System.Windows.Forms.Button
    Friend WithEvents cboKind As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A ListBox reports SelectedIndex -1 when nothing is selected. Removing items while For Each
    ''' walks Items throws InvalidOperationException, so deleting loops must run by index from the
    ''' end.
    ''' </summary>
    Friend WithEvents lstAll As System.Windows.Forms.ListBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    ''' <summary>
    ''' Adding items one at a time redraws the list after each add. Wrapping a long fill loop in
    ''' BeginUpdate and EndUpdate redraws it once.
    ''' </summary>
    Friend WithEvents lstPart As System.Windows.Forms.ListBox
    Friend WithEvents lstPro As System.Windows.Forms.ListBox
    Friend WithEvents cboProkind As System.Windows.Forms.ComboBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents lstRemark As System.Windows.Forms.ListBox
    Friend WithEvents txtInputRemark As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' With UseMnemonic on, which is the default, an ampersand in Text marks an access key and is
    ''' not drawn. A literal ampersand must be doubled.
    ''' </summary>
    Friend WithEvents lblTryKindDef As System.Windows.Forms.Label
    Friend WithEvents chkAverage As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    ''' <summary>
    ''' With AutoCheck on, radio buttons in the same parent container are mutually exclusive, so
    ''' checking one clears the others. Buttons in different containers do not affect each other.
    ''' </summary>
    Friend WithEvents radPos0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents lstChina As System.Windows.Forms.ListBox
    Friend WithEvents lstEurope As System.Windows.Forms.ListBox
    Friend WithEvents lstUSA As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Moving the check between radio buttons raises CheckedChanged twice, once on the button being
    ''' cleared and once on the one being checked. A handler should test Checked before acting.
    ''' </summary>
    Friend WithEvents radPos1 As System.Windows.Forms.RadioButton
    Friend WithEvents radPos2 As System.Windows.Forms.RadioButton
    Friend WithEvents lstAllCountry As System.Windows.Forms.ListBox
    Friend WithEvents ctmOutMsg As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuOutDel As System.Windows.Forms.MenuItem
    Friend WithEvents lstLostPosPro As System.Windows.Forms.ListBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents cboProName As System.Windows.Forms.ComboBox
    Friend WithEvents cboProceReDoSet As System.Windows.Forms.ComboBox
    Friend WithEvents chkUseChPro As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoAddToHos As System.Windows.Forms.CheckBox
    Friend WithEvents chkAssessor As System.Windows.Forms.CheckBox
    Friend WithEvents chkWorkerSelf As System.Windows.Forms.CheckBox
    Friend WithEvents pnlContrast As System.Windows.Forms.Panel
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents txtFinish As System.Windows.Forms.TextBox
    Friend WithEvents txtSend As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoChangeTryState As System.Windows.Forms.CheckBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents txtCerNum1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCerNum2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPosUp As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents txtPosDown As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents chkAutoShowInput As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoShowFinish As System.Windows.Forms.CheckBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents cboDealUnfinishRecord As System.Windows.Forms.ComboBox
    Friend WithEvents chkAutoChangeTBState As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveMakePerson As System.Windows.Forms.CheckBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents txtTryKind As System.Windows.Forms.TextBox
    Friend WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents lblPSex As System.Windows.Forms.Label
    Friend WithEvents txtPSex As System.Windows.Forms.TextBox
    Friend WithEvents lstPSex As System.Windows.Forms.ListBox
    Friend WithEvents pnlCustom As System.Windows.Forms.Panel
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents cboCustomKind As System.Windows.Forms.ComboBox
    Friend WithEvents lstCustomKind As System.Windows.Forms.ListBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents chkBigDeptProOnly As System.Windows.Forms.CheckBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtReasonDept As System.Windows.Forms.TextBox
    Friend WithEvents cboBoxColorTime As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lstAutoRemark As System.Windows.Forms.ListBox
    Friend WithEvents cboAutoRemark As System.Windows.Forms.ComboBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents lstCusEmp As System.Windows.Forms.ListBox
    Friend WithEvents cboCusKind As System.Windows.Forms.ComboBox
    Friend WithEvents cboSpeEmp As System.Windows.Forms.ComboBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents cboSpeDept As System.Windows.Forms.ComboBox
    Friend WithEvents lstReDoEmp As System.Windows.Forms.ListBox
    Friend WithEvents Label95 As System.Windows.Forms.Label
    ''' <summary>
    ''' In a group of radio buttons, at most one is checked at a time. Both can still be unchecked
    ''' until the user or code checks one, so code reading the pair must handle neither being set.
    ''' </summary>
    Friend WithEvents radCusEmp As System.Windows.Forms.RadioButton
    Friend WithEvents radReDoEmp As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlAskDelay As System.Windows.Forms.Panel
    Friend WithEvents lstADAnswer As System.Windows.Forms.ListBox
    Friend WithEvents lstADQuestion As System.Windows.Forms.ListBox
    Friend WithEvents txtADQuestion As System.Windows.Forms.TextBox
    Friend WithEvents txtADAnswer As System.Windows.Forms.TextBox
    Friend WithEvents pnlMQC As System.Windows.Forms.Panel
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents lstWorkDept As System.Windows.Forms.ListBox
    Friend WithEvents lstMQCDept As System.Windows.Forms.ListBox
    Friend WithEvents lstMQCcontent As System.Windows.Forms.ListBox
    Friend WithEvents radCeramic As System.Windows.Forms.RadioButton
    Friend WithEvents radFound As System.Windows.Forms.RadioButton
    Friend WithEvents radActive As System.Windows.Forms.RadioButton
    Friend WithEvents lstMQCclass As System.Windows.Forms.ListBox
    Friend WithEvents cboMQCclass As System.Windows.Forms.ComboBox
    Friend WithEvents txtMQCcontent As System.Windows.Forms.TextBox
    Friend WithEvents cbokindProduct As System.Windows.Forms.ComboBox
    Friend WithEvents btnCiFenAddAll As System.Windows.Forms.Button
    Friend WithEvents btnCiFenAdd As System.Windows.Forms.Button
    Friend WithEvents btnCifenDel As System.Windows.Forms.Button
    Friend WithEvents btnCiFenDelAll As System.Windows.Forms.Button
    Friend WithEvents btnHeJinDelAll As System.Windows.Forms.Button
    Friend WithEvents btnHeJinDel As System.Windows.Forms.Button
    Friend WithEvents btnHeJinAdd As System.Windows.Forms.Button
    Friend WithEvents btnHeJinAddAll As System.Windows.Forms.Button
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents chkIsFinish As System.Windows.Forms.CheckBox
    Friend WithEvents cboSellDept As System.Windows.Forms.ComboBox
    Friend WithEvents Label119 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtLimitTime is free text under the same conversion rule as txtPreDoDay.
    ''' </summary>
    Friend WithEvents txtLimitTime As System.Windows.Forms.TextBox
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents txtCapNo0 As System.Windows.Forms.TextBox
    Friend WithEvents lstNobleMDept As System.Windows.Forms.ListBox
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents txtAddNMDept As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSendNum As System.Windows.Forms.TextBox
    Friend WithEvents txtSendCom As System.Windows.Forms.TextBox
    ''' <summary>
    ''' msgSendCom is the same ActiveX grid type as msgDeptPeople and has the same registration
    ''' requirement.
    ''' </summary>
    Friend WithEvents msgSendCom As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents txtQCKind1 As System.Windows.Forms.TextBox
    Friend WithEvents txtQCKind2 As System.Windows.Forms.TextBox
    Friend WithEvents txtQCKind3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdQCPersonDept As System.Windows.Forms.Button
    Friend WithEvents chkAutoQC As System.Windows.Forms.CheckBox
    Friend WithEvents lstWareHouseClass As System.Windows.Forms.ListBox
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents cboWareHouseClass As System.Windows.Forms.ComboBox
    Friend WithEvents chkAutoDistinct As System.Windows.Forms.CheckBox
    Friend WithEvents chkGetAtFirst As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' If these two share a parent container with other radio buttons, checking either one clears
    ''' all of them, not only its partner.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents PlnAsk As System.Windows.Forms.Panel
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAQuestion As System.Windows.Forms.TextBox
    Friend WithEvents lstAsk As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNewDoctor As System.Windows.Forms.CheckBox
    Friend WithEvents chkNewHospital As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDay As System.Windows.Forms.TextBox
    Friend WithEvents chkLater As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' dtpLater follows the same DateTimePicker rule as dtpDivision, so Value never says whether a
    ''' date was chosen.
    ''' </summary>
    Friend WithEvents dtpLater As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRPrice As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrice As System.Windows.Forms.CheckBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtRedoNum As System.Windows.Forms.TextBox
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents txtRepairNum As System.Windows.Forms.TextBox
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents chkWHPrintDetail As System.Windows.Forms.CheckBox
    Friend WithEvents chkWHPrintSum As System.Windows.Forms.CheckBox
    Friend WithEvents chkSelectHospital As System.Windows.Forms.CheckBox
    Friend WithEvents chkPic As System.Windows.Forms.CheckBox
    Friend WithEvents chkOldAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents chkNewAuto As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' CDec, CDbl and Decimal.Parse read text using the current culture. "1.5" and "1,5" can
    ''' therefore convert differently, or fail, depending on the machine's regional settings.
    ''' </summary>
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtRPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents txtFNMin As System.Windows.Forms.TextBox
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents txtProcessMax As System.Windows.Forms.TextBox
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents chkWorkCount As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents cboEDept As System.Windows.Forms.ComboBox
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents lstEmploy As System.Windows.Forms.ListBox
    ''' <summary>
    ''' This ToolStrip-based menu and CmnuDelete work apart from the ContextMenu fields above. A
    ''' control showing both kinds needs each set through its own property.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' ContextMenuStrip.SourceControl gives the control that opened the strip. A single delete item
    ''' attached to several lists can use it to find which list to change.
    ''' </summary>
    Friend WithEvents CmnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstRedoEmploy As System.Windows.Forms.ListBox
    Friend WithEvents chkRedoPerson As System.Windows.Forms.CheckBox
    Friend WithEvents chkSavePName As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A cell value that is not among this column's Items or DataSource values raises the grid's
    ''' DataError event when the cell is drawn or edited. Without a handler, the grid shows an error
    ''' dialog.
    ''' </summary>
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn2 As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' Setting e.Cancel to True in the strip's Opening event stops it from showing. This lets the
    ''' menu stay hidden when the pointer is over no row.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Removing the grid's uncommitted new row throws InvalidOperationException. A delete action
    ''' must skip any row whose IsNewRow is True.
    ''' </summary>
    Friend WithEvents TsmDeleteDgv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' Decimal stores amounts exactly in base ten, while Double cannot hold values such as 0.1
    ''' exactly. Money sums kept as Double can drift by small fractions.
    ''' </summary>
    Friend WithEvents txtMoney As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents gpbKindAndFactor As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A DataGridView cell under edit keeps its old Value until the edit is committed by EndEdit or
    ''' by leaving the cell. Reading values right after typing can miss the last change.
    ''' </summary>
    Friend WithEvents dgvFactor As System.Windows.Forms.DataGridView
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents cboDateKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents chkRedoAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkTryShelf As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbLevel As System.Windows.Forms.RadioButton
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents rdbNoLevel As System.Windows.Forms.RadioButton
    Friend WithEvents cboPicSave As System.Windows.Forms.ComboBox
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents pnlIP As System.Windows.Forms.Panel
    ''' <summary>
    ''' PasswordChar and UseSystemPasswordChar change only what is drawn. Text still returns the
    ''' typed value in plain form.
    ''' </summary>
    Friend WithEvents txtUserPass As System.Windows.Forms.TextBox
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoAccept As System.Windows.Forms.CheckBox
    Friend WithEvents txtProcedureDay As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents cboOutputDisinfect As System.Windows.Forms.ComboBox
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerNo As System.Windows.Forms.TextBox
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents chkOpenProduceTemp As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreDays As System.Windows.Forms.CheckBox
    Friend WithEvents chkRollBackState As System.Windows.Forms.CheckBox
    Friend WithEvents txtQRCode As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbInQC As System.Windows.Forms.ComboBox
    Friend WithEvents chkFacReason As System.Windows.Forms.CheckBox
    Friend WithEvents chkProductPrice As System.Windows.Forms.CheckBox
    Friend WithEvents chkQCresult As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents cboOutputQC As System.Windows.Forms.ComboBox
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents chkStarNewTry As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cboCoderKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents chkChangeSend As System.Windows.Forms.CheckBox
    Friend WithEvents chkChangeFinish As System.Windows.Forms.CheckBox
    Friend WithEvents chkChangeAccept As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' SubItems(0) is the item's own Text, so the second column is SubItems(1). In Details view,
    ''' columns appear only after Columns has entries.
    ''' </summary>
    Friend WithEvents lvRequireOptions As System.Windows.Forms.ListView
    Friend WithEvents cboRequireOptions As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Setting Image to Nothing clears the display but does not dispose the previous Image, so its
    ''' resources stay held until it is disposed or collected.
    ''' </summary>
    Friend WithEvents picDesign1 As System.Windows.Forms.PictureBox
    Friend WithEvents picDesign2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDesign1 As System.Windows.Forms.Button
    Friend WithEvents cmdDesign2 As System.Windows.Forms.Button
    Friend WithEvents chkEndExplorer As System.Windows.Forms.CheckBox
    Friend WithEvents chkSignOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsOnlyCode As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Disabling a panel disables all of its children. While the panel is disabled, each child's
    ''' Enabled property reads False whatever its own setting.
    ''' </summary>
    Friend WithEvents PanelWarehouse As System.Windows.Forms.Panel
    Friend WithEvents chknoWarehouse As System.Windows.Forms.CheckBox
    Friend WithEvents lstMetal As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMetal As System.Windows.Forms.TextBox
    Friend WithEvents txtFroTime As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFirmNo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkAutoFinish As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cboHospitalRequire As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' With CheckBoxes on, ItemCheck fires before an item's check state changes and ItemChecked
    ''' fires after. Both events also fire when code sets Checked, including while the list is being
    ''' filled.
    ''' </summary>
    Friend WithEvents lvHopitalRequireOption As System.Windows.Forms.ListView
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cboQCPerson As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cboAuditorPerson As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkRedoMust As System.Windows.Forms.CheckBox
    Friend WithEvents chkReSave As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoTransfer As System.Windows.Forms.CheckBox
    Friend WithEvents chkBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboProcess As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents lstDirectFinish As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents lstNotFinished As System.Windows.Forms.ListBox
    Friend WithEvents chkMustFinished As System.Windows.Forms.CheckBox
    Friend WithEvents cboDept1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtIntervalTime As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkRedoFree As System.Windows.Forms.CheckBox
    Friend WithEvents cboMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboCounty As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cboCity As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' Assigning a new DataSource resets the selection and can raise SelectedIndexChanged. Handlers
    ''' on this box can then run during binding as well as on user choices.
    ''' </summary>
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' dgvAreaDetail follows the same commit rule as dgvFactor. Its chk column reports a checkbox
    ''' change only after the edit is committed.
    ''' </summary>
    Friend WithEvents dgvAreaDetail As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' SelectedNode is Nothing until a node is selected. Nodes.Find matches each node's Name key,
    ''' not its Text. With CheckBoxes on, AfterCheck also fires when a handler sets Checked, so a
    ''' handler that checks child nodes runs again for each of them.
    ''' </summary>
    Friend WithEvents tvEmploy As System.Windows.Forms.TreeView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Area As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Code that reads cells by column name, such as Cells("chk"), breaks if the column is renamed.
    ''' A cell never set holds Nothing, and CBool(Nothing) gives False. A cell bound to a database
    ''' null holds DBNull.Value, and CBool on that throws InvalidCastException.
    ''' </summary>
    Friend WithEvents chk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents pnlNetOrder As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The same masking rule as txtUserPass applies: Text returns the plain typed value.
    ''' </summary>
    Friend WithEvents txtFTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPUser As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' Assigning a Value outside MinDate and MaxDate throws ArgumentOutOfRangeException, so stored
    ''' dates must fall within that range before they are loaded.
    ''' </summary>
    Friend WithEvents dtpCapCreationTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkSaveThenPrint As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowHospitalProduct As System.Windows.Forms.CheckBox
    Friend WithEvents chkFacDeleteReason As System.Windows.Forms.CheckBox
    Friend WithEvents chkAskQues As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' With AutoCheck on, a click toggles Checked by itself. Setting AutoCheck to False leaves the
    ''' state for code alone to change.
    ''' </summary>
    Friend WithEvents chkTryCanRedo As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Class-level Dim fields are Private. These arrays stay Nothing until something assigns them,
    ''' so reading Length or an index first throws NullReferenceException rather than giving an
    ''' empty result.
    ''' </summary>
    Dim InterData() As String
    ''' <summary>
    ''' ReDim Preserve copies the array into a new one on each call, so growing it one element at a
    ''' time costs one copy per step. Preserve can resize only the last dimension.
    ''' </summary>
    Dim OuterData() As String
    ''' <summary>
    ''' Arrays are reference types. Assigning one of these fields to another makes both names refer
    ''' to the same elements, and no copy is made.
    ''' </summary>
    Dim AllData() As String
    ''' <summary>
    ''' Before any assignment this Integer is 0, so 0 cannot mean "not set" unless no caller uses
    ''' it.
    ''' </summary>
    Dim intInputKind As Integer
    ''' <summary>
    ''' Col starts as Nothing until a cell is assigned, and members called on it before then throw
    ''' NullReferenceException.
    ''' </summary>
    Dim Col As DataGridViewEx.DataGridViewComboEditBoxCell
    ''' <summary>
    ''' RightMnu starts as Nothing, and String methods called on it before assignment throw
    ''' NullReferenceException.
    ''' </summary>
    Dim RightMnu As String

End Class
