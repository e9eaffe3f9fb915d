' Declares the controls and class-level working fields of a Windows Forms dialog. The class is
' Partial, and this declaration holds no logic. Every control is a Friend WithEvents field, so a
' method with a Handles clause naming one of them receives its events. The Dim fields after the
' controls are Private to the class and give its members shared state: strings, an ArrayList, two
' Hashtables and two parallel sort arrays.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports DentalLibrary.xmlfile
Imports Model

Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds an IContainer that stays Nothing until it is assigned. Code that disposes through it
    ''' must check for Nothing first, or closing the form throws a NullReferenceException.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field starts as Nothing. Assigning a control to it attaches every
    ''' Handles-clause method that names the field. Assigning a different control later detaches
    ''' those handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstPar As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents pnlRemind As System.Windows.Forms.Panel
    Friend WithEvents pnlBooking As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txt14 As System.Windows.Forms.TextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents txt15 As System.Windows.Forms.TextBox
    Friend WithEvents txt13 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' RadioButtons are mutually exclusive only among siblings in the same parent container.
    ''' Whether radPer and radPrint can be checked together depends on where they are placed, not on
    ''' these declarations.
    ''' </summary>
    Friend WithEvents radPer As System.Windows.Forms.RadioButton
    Friend WithEvents radPrint As System.Windows.Forms.RadioButton
    Friend WithEvents pnlInput As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboInput As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cboBookingNO As System.Windows.Forms.ComboBox
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents pnlSPro As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cboPrintGrid As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboBalance As System.Windows.Forms.ComboBox
    Friend WithEvents cboInputKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lstSequence As System.Windows.Forms.ListBox
    ''' <summary>
    ''' ContextMenu and MenuItem are the classic Windows Forms menu types, not ContextMenuStrip. A
    ''' MenuItem raises Click when chosen, and its Index property gives its position within the
    ''' parent menu's MenuItems collection.
    ''' </summary>
    Friend WithEvents ctmMsg As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuUp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDown As System.Windows.Forms.MenuItem
    Friend WithEvents FactureNo As System.Windows.Forms.MenuItem
    Friend WithEvents DName As System.Windows.Forms.MenuItem
    Friend WithEvents PName As System.Windows.Forms.MenuItem
    Friend WithEvents AcceptDate As System.Windows.Forms.MenuItem
    Friend WithEvents Remark As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' One ToolTip component serves many controls. Each control's text is set with SetToolTip on
    ''' the ToolTip, not through a property of the control itself.
    ''' </summary>
    Friend WithEvents tlpMsg As System.Windows.Forms.ToolTip
    Friend WithEvents cboMin As System.Windows.Forms.ComboBox
    Friend WithEvents cboHour As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtEmpDay As System.Windows.Forms.TextBox
    Friend WithEvents chkEmpRemind As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuBarAutoHide As System.Windows.Forms.CheckBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtPCardName As System.Windows.Forms.TextBox
    Friend WithEvents HName As System.Windows.Forms.MenuItem
    Friend WithEvents txtPPerName As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cboCardFormat As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTryInput As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveProceInfo As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents pnlBarPos As System.Windows.Forms.Panel
    Friend WithEvents txtBarPrinter As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents chkPrintBar As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lstEnterSeq As System.Windows.Forms.ListBox
    ''' <summary>
    ''' ctmEnterSeq is a second ContextMenu, separate from ctmMsg. A MenuItem can belong to only one
    ''' parent menu at a time, so the two menus need separate item instances.
    ''' </summary>
    Friend WithEvents ctmEnterSeq As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPre As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClear As System.Windows.Forms.MenuItem
    Friend WithEvents txtPactdate As System.Windows.Forms.TextBox
    Friend WithEvents txtHealthDate As System.Windows.Forms.TextBox
    Friend WithEvents cboSaveAsKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents pnlWorkCount As System.Windows.Forms.Panel
    Friend WithEvents chkIsShowBoxNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsStatBridge As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents chkAccountablitity As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowProcedure As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsByProcedure As System.Windows.Forms.CheckBox
    Friend WithEvents chkFirst As System.Windows.Forms.CheckBox
    Friend WithEvents chkReturns As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnReturns As System.Windows.Forms.CheckBox
    Friend WithEvents cboxReWorkState As System.Windows.Forms.ComboBox
    Friend WithEvents chkEmployee As System.Windows.Forms.CheckBox
    Friend WithEvents chkDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents chkReWork As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIsShowAcceptdate As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsShowCustomerNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsShowDeliverDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsShowFinishDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsShowOrderNo As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents chkprintcode As System.Windows.Forms.CheckBox
    Friend WithEvents chkprintform As System.Windows.Forms.CheckBox
    Friend WithEvents chkprintcard As System.Windows.Forms.CheckBox
    Friend WithEvents txtprintcode As System.Windows.Forms.TextBox
    Friend WithEvents txtprintform As System.Windows.Forms.TextBox
    Friend WithEvents txtprintcard As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtPcode As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtPreport As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents cboSOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    ''' <summary>
    ''' rdbFD/rdbFA, rdbWD/rdbWA and rdbSD/rdbSA form three pairs. Each pair excludes only within
    ''' its own parent container, so choosing one pair does not clear the others.
    ''' </summary>
    Friend WithEvents rdbFD As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFA As System.Windows.Forms.RadioButton
    Friend WithEvents cboFOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents cboWOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbWD As System.Windows.Forms.RadioButton
    Friend WithEvents rdbWA As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbSD As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSA As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDownSearch As System.Windows.Forms.Button
    Friend WithEvents btnUpSearch As System.Windows.Forms.Button
    ''' <summary>
    ''' A ListView shows items in the order of its Items collection. Items has no move method, so
    ''' reordering an entry means removing it and inserting it again at the target index.
    ''' </summary>
    Friend WithEvents lvSearchCol As System.Windows.Forms.ListView
    Friend WithEvents pnlSendPrint As System.Windows.Forms.Panel
    Friend WithEvents cboSendPrint As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtFacturePro As System.Windows.Forms.TextBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents cboInterPrint As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents cboOuterPrint As System.Windows.Forms.ComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents cboSureOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents chkIsShowHName As System.Windows.Forms.CheckBox
    Friend WithEvents chkSavePName As System.Windows.Forms.CheckBox
    Friend WithEvents cboDeliverNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDeliverPrint As System.Windows.Forms.TextBox
    Friend WithEvents chkModify As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' An ImageList supplies images by index or key to controls that reference it. All its images
    ''' share one ImageSize and ColorDepth, and images added at another size are scaled to fit.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents chkInnerRedo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPname As System.Windows.Forms.CheckBox
    Friend WithEvents cboLableFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents chkNotChangeTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkLetterCardLeft As System.Windows.Forms.CheckBox
    Friend WithEvents txtNetOrderPrint As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents cboNetOrderFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents btnUp As System.Windows.Forms.Button

#Region " Windows 窗体设计器生成的代码 "
    ''' <summary>
    ''' Declared without New, so setxml is Nothing until assigned. Any member call on it before then
    ''' throws a NullReferenceException.
    ''' </summary>
    Dim setxml As SaveXmlFile
    ''' <summary>
    ''' These String fields start as Nothing, not as text. Calling a member such as Trim or Length
    ''' on one before it is assigned throws a NullReferenceException.
    ''' </summary>
    Dim strFValue As String
    Dim strFValue1 As String
    Dim strFValue2 As String
    Dim strFValue3 As String
    Dim strFValue4 As String
    Dim strFValueDeliver As String
    Dim strNetOrder As String
    Dim strSavePrint As String
    ''' <summary>
    ''' In VB.NET, one As clause at the end of a Dim list applies to every name in it, so all five
    ''' of these fields are String.
    ''' </summary>
    Dim strPcode, strPreport, strPcard, strPrecord, strSequence As String
    ''' <summary>
    ''' Created with New here, so listKind exists from construction on, unlike setxml. An ArrayList
    ''' stores Object, so each element read back needs a cast or conversion to its real type.
    ''' </summary>
    Dim listKind As New ArrayList
    ''' <summary>
    ''' Both Hashtables are created at construction and hold untyped keys and values. Keys match
    ''' through Equals and GetHashCode, so a MenuItem key finds only that same instance. Add throws
    ''' ArgumentException on a duplicate key, while assigning through the indexer overwrites the old
    ''' value.
    ''' </summary>
    Dim MenuItemValue As New Hashtable
    Dim ValueMenuItem As New Hashtable

    ''' <summary>
    ''' The sort choices of the order search: captions and, at the same index, the Mechanic
    ''' column each one sorts by.
    ''' </summary>
    Dim OrderLst() As String = {"制作单号", "收模日期", "客户单位", "医生", "患者", "完成时间", "发货时间", "盒号"}
    ''' <summary>
    ''' Pairs with OrderLst by position, eight entries each: OrderValueLst(0) is "FactureNo" and
    ''' OrderValueLst(7) is "BoxNo", matched to OrderLst(0) and OrderLst(7). Adding, removing or
    ''' reordering a sort choice must change both arrays at the same index. Otherwise a caption
    ''' selects another column's sort, or a lookup past the shorter array throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim OrderValueLst() As String = {"FactureNo", "AcceptDate", "HName", "DName", "PName", "FinishDate", "SendTime", "BoxNo"}
    ''' <summary>
    ''' Declared without a size or initializer, so both arrays are Nothing until assigned. Reading
    ''' Length or running For Each over one before then throws a NullReferenceException.
    ''' </summary>
    Dim visableColumns As String()
    Dim visableExportColumns As String()

#End Region

End Class
