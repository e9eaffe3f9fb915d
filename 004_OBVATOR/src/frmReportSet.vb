' Holds the control fields and private working state of a Windows Forms settings form. Its inputs
' cover print names, fonts, label positions, margins, paper size, section heights, column
' properties and alignment. Two picture boxes, each with a context menu of insertable items, sit
' beside two list views with up and down buttons. The private fields keep drag coordinates,
' hashtables of label information, a DataTable, running lists and integer flags, all shared by the
' form's methods. The constructor builds the controls before anything else touches them, and
' Dispose releases the component container before handing off to the base form.
Imports Model
Imports DAL
Imports BLL


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmReportSet
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is declared WithEvents, so any method in this partial class can attach
    ''' through a Handles clause. Assigning a new control to one of these fields detaches the
    ''' handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' cboPrintName and btnDelete are declared next to each other. Work that selects or removes a
    ''' print entry reads the combo box's current item or text.
    ''' </summary>
    Friend WithEvents cboPrintName As System.Windows.Forms.ComboBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkIsBold As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboFontName As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' txtY and txtX are plain text boxes, so position values arrive as strings. Any code that
    ''' moves a label must convert them to numbers first.
    ''' </summary>
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' tpDetailDesign and tpAllSet are the two TabPage fields declared alongside tabAllDesign.
    ''' </summary>
    Friend WithEvents tabAllDesign As System.Windows.Forms.TabControl
    Friend WithEvents tpDetailDesign As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tpAllSet As System.Windows.Forms.TabPage
    ''' <summary>
    ''' picTableTail and picTableTitle are the drawing surfaces that the drag fields x0, y0, x and y
    ''' are measured against.
    ''' </summary>
    Friend WithEvents picTableTail As System.Windows.Forms.PictureBox
    Friend WithEvents picTableTitle As System.Windows.Forms.PictureBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    ''' <summary>
    ''' cmsTitle is declared directly before the TSM-prefixed menu items, and cmsTail before the
    ''' TSML-prefixed set. The two name lists mirror each other item for item from CompanyName down
    ''' to ReserveC.
    ''' </summary>
    Friend WithEvents cmsTitle As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSMCompanyName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMCompanyAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMCompanyWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMCompanyTelephone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMCompanyFax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMCompanyPropaganda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMHName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMDName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMPName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMSalesman As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMPrintTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMPrintTimes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMOperator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMCompanyRegisterLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMCompanyMedicalRegisterNum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMCompanyAllowLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMCompanyPicture As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMPageNo As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' At this position the title-side list has TSMTotalPages, while the tail-side list has
    ''' TSMLTotalSum.
    ''' </summary>
    Friend WithEvents TSMTotalPages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMReserveA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMReserveB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMReserveC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents chkProOrBack As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' The tail-side item names also include totals and money entries that the title-side names do
    ''' not have, such as TotalProduct, TotalKind, RPrice, ChineseMoney and TotalCount.
    ''' </summary>
    Friend WithEvents cmsTail As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSMLCompanyName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLCompanyAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLCompanyWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLCompanyTelephone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLCompanyFax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLCompanyPropaganda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLHName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLDName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLPName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLSalesman As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLPrintTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLPrintTimes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLOperator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLCompanyRegisterLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLCompanyMedicalRegisterNum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLCompanyAllowLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLCompanyPicture As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLPageNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLTotalSum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLReserveA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLReserveB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLReserveC As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A single ToolTip component can show hints for any number of controls. Each text is
    ''' registered per control at run time.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' lsvAll and lsvCurrent each have one ColumnHeader field. btnUp and btnDown are declared with
    ''' them for reordering entries.
    ''' </summary>
    Friend WithEvents lsvAll As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvCurrent As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' These fields, from txtDisplayName through txtTablename, describe one column's text, fonts,
    ''' sizes, bold flags and width. All of the text-box values are strings until parsed.
    ''' </summary>
    Friend WithEvents txtDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents cboColumsTitleSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboColumsTitleFont As System.Windows.Forms.ComboBox
    Friend WithEvents cboColumsSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboColumsFont As System.Windows.Forms.ComboBox
    Friend WithEvents txtWeight As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents chkColumIsBold As System.Windows.Forms.CheckBox
    Friend WithEvents chkFiledIsBold As System.Windows.Forms.CheckBox
    Friend WithEvents txtIstooth As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldName As System.Windows.Forms.TextBox
    Friend WithEvents txtTablename As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The four margin boxes and cboPaperSize hold page-setup values as text. Code building print
    ''' settings must convert them to numbers.
    ''' </summary>
    Friend WithEvents TxtLeftMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TxtTopMargin As System.Windows.Forms.TextBox
    Friend WithEvents TxtBottomMargin As System.Windows.Forms.TextBox
    Friend WithEvents addBold As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TxtRightMargin As System.Windows.Forms.TextBox
    Friend WithEvents cboPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' Windows Forms radio buttons exclude each other only within the same container. Whether
    ''' rdbFrontBack and rdbLeftRight form one choice depends on where they are placed.
    ''' </summary>
    Friend WithEvents rdbFrontBack As System.Windows.Forms.RadioButton
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents rdbLeftRight As System.Windows.Forms.RadioButton
    Friend WithEvents txtKind As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' txtTitleHeight, txtTailHeight and, further down, txtEndHeigth and txtRowHeight hold section
    ''' and row heights as text.
    ''' </summary>
    Friend WithEvents txtTitleHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTailHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboSP As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboTime As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' chkShowTimeDetail is paired with cboSP, cboTime and pnlTime. chkShowColTimeDetail is paired
    ''' with cboColSp, cboColTime and pnlColTime.
    ''' </summary>
    Friend WithEvents chkShowTimeDetail As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowColTimeDetail As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cboColSp As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboColTime As System.Windows.Forms.ComboBox
    Friend WithEvents pnlTime As System.Windows.Forms.Panel
    Friend WithEvents pnlColTime As System.Windows.Forms.Panel
    Friend WithEvents TSMLTotalProduct As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLTotalKind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtFooter As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEndHeigth As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' rdbRight, rdbLeft and rdbCenter form a three-way alignment choice when they share one
    ''' container.
    ''' </summary>
    Friend WithEvents rdbRight As System.Windows.Forms.RadioButton
    Friend WithEvents rdbLeft As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCenter As System.Windows.Forms.RadioButton
    Friend WithEvents btnD As System.Windows.Forms.Button
    Friend WithEvents TSMLRPrice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtRowHeight As System.Windows.Forms.TextBox
    Friend WithEvents chkStopEnd As System.Windows.Forms.CheckBox
    Friend WithEvents chkISMerger As System.Windows.Forms.CheckBox
    Friend WithEvents TSMLChineseMoney As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMSendNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLPayKind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMPayKind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkDefinePrice As System.Windows.Forms.CheckBox
    Friend WithEvents TSMLTotalCount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkShowSumPrice As System.Windows.Forms.CheckBox
    Friend WithEvents txtColumnHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents chkShowBorder As System.Windows.Forms.CheckBox
    Friend WithEvents TSMCity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIsFormStyle As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoBinmaterial As System.Windows.Forms.CheckBox
    Friend WithEvents TSMTotalProduct As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLHospitalSum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMLAllSum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' rdbGroup, rdbEvery and rdbEnd are declared together inside the GroupBox13 block.
    ''' </summary>
    Friend WithEvents rdbGroup As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEvery As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEnd As System.Windows.Forms.RadioButton
    Friend WithEvents TSMLAllTotalProduct As System.Windows.Forms.ToolStripMenuItem

#Region " 成员变量声明 "

    '01.DataGridView列头名列表
    Private lstAllField As New ArrayList
    '09.是否拖动印章的标志
    Private m_blnPic As Boolean = False
    '11.标签拖动时的初始点位置
    Private x0, y0 As Integer
    '12.标签拖动时的终点位置
    Private x, y As Integer
    '15.设置标签内容
    Private labInfoHt As New Hashtable
    ''' <summary>
    ''' A Hashtable accepts keys and values of any type without checks. Looking up a key that is
    ''' absent returns Nothing, so readers must test for that before using the value.
    ''' </summary>
    Private AllLabInfoHt As New Hashtable
    ''' <summary>
    ''' Created empty, with no columns or rows. Code that indexes its columns must run only after
    ''' the table has been filled.
    ''' </summary>
    Private dtContent As New DataTable

    ''' <summary>
    ''' Initialised at declaration so the field is never Nothing before its first assignment.
    ''' </summary>
    Private strCardItemName As String = ""

    ''' <summary>
    ''' Both TitleOrTail and LabelFlage start at 0, so before any choice is made the first meaning
    ''' in their comments applies.
    ''' </summary>
    Private TitleOrTail As Integer = 0 '01 标示TITLE 1--标示TAIL
    Private LabelFlage As Integer = 0  '01 标示LABEL标签 0--文本标签 1--DataGrid标签
    ''' <summary>
    ''' Starts at 0, so no font-size change is assumed until some handler sets the flag.
    ''' </summary>
    Private ChageFlage As Integer = 0 '01 标示FontSize 已改变
    ''' <summary>
    ''' An untyped ArrayList. Items come back as Object and must be cast by whoever reads them.
    ''' </summary>
    Private lstSum As New ArrayList
    ''' <summary>
    ''' A Label created together with the form rather than by the designer layout. Because it is
    ''' WithEvents and created with New, any Handles LabelExp methods are wired at construction. It
    ''' becomes visible only once some container adds it.
    ''' </summary>
    Private WithEvents LabelExp As New System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Visual Basic runs field initialisers before the constructor body. The hashtables, lists,
    ''' DataTable and LabelExp therefore already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False on the finalizer path, where other managed objects must not be
        ' touched. components stays Nothing when no component was ever registered in the
        ' container, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths. It releases the form's window handle and child
        ' controls after the container has been disposed.
        MyBase.Dispose(disposing)
    End Sub

End Class
