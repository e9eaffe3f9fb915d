/*
 * Declares the state of a Windows Forms print-layout form: its child controls, menu items, and
 * print dialog and document objects, plus a group of static fields for DPI and print size. Because
 * those static fields belong to the type rather than to one window, every FrmPrint instance shares
 * them for the life of the process. The Dispose override releases the owned component container
 * before handing cleanup to the Form base class.
 */
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace SydeDex
{
    public partial class FrmPrint : Form
    {
        /// <summary>
        /// Container for non-control components owned by the form; Dispose releases it only when it
        /// is non-null and disposal is explicit.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private ComboBox cmd_zz;
        private Label label1;
        private TextBox txb_othername;
        private Label label2;
        private ComboBox cmb_mb;
        private Button btn_save;
        private Label label4;
        private Label lab_X;
        private Label lab_Y;
        private Label label5;
        private ContextMenuStrip CMS_right;
        private TextBox txb_zz;
        private Panel pl_sz;
        private ComboBox cmb_zt;
        private Label label6;
        private CheckBox ckb_jc;
        private Label label7;
        private GroupBox groupBox1;
        private TextBox txb_width;
        private Label label8;
        private Label label9;
        private ImageList imglist;
        /// <summary>
        /// Public so code outside the form can reach the preview dialog and print document
        /// directly; a PrintPreviewDialog renders whatever PrintDocument it is given.
        /// </summary>
        public PrintPreviewDialog PrintPD;
        public PrintDocument PrintD;
        private Button btn_YL;
        private ComboBox cmb_bl;
        private Label label10;
        private ToolStripMenuItem 添加水平直线ToolStripMenuItem;
        private ToolStripMenuItem 添加矩形ToolStripMenuItem;
        private Label label11;
        private TextBox txb_lineL;
        private ComboBox cmb_ztsize;
        private Label label3;
        private Label lab_ztTest;
        private CheckBox ckb_xhx;
        private ContextMenuStrip CMS_DEL;
        private ToolStripMenuItem 删除ToolStripMenuItem;
        private ToolStripMenuItem 复制ToolStripMenuItem;
        private TextBox txb_XMname;
        private ToolStripSeparator toolStripMenuItem1;
        private Label label15;
        private Label label14;
        private PictureBox picbox;
        private ToolStripMenuItem 条形码ToolStripMenuItem;
        private ToolStripMenuItem 二维码ToolStripMenuItem;
        private ToolStripSeparator toolStripMenuItem3;
        private ToolStripMenuItem 自定义项目ToolStripMenuItem;
        private ToolStripSeparator toolStripMenuItem2;
        private CheckBox ckb_cross;
        private TextBox txb_crossW;
        private Label label16;
        private Label label17;
        private TextBox txb_crossH;
        private Label label18;
        private Label label19;
        private ComboBox cmb_rowpitch;
        private Label lab_secssed;
        private ComboBox cmb_timeLX;
        private Label label12;
        private Label label21;
        private Label label20;
        private TextBox txb_mbName;
        private ComboBox cmb_price;
        private Label label22;
        private ToolStripMenuItem companyitem;
        private ToolStripSeparator toolStripMenuItem4;
        private ToolStripMenuItem 清空ToolStripMenuItem;
        private ToolStripMenuItem QRDitem;
        private ToolStripMenuItem REDOitem;
        private ToolStripMenuItem WFDitem;
        private ToolStripMenuItem XDDitem;
        private ToolStripMenuItem ZJDitem;
        private Panel panel1;
        private Label lab_dr;
        private TextBox txt_WT;
        private Label lab_update;
        private Button btnDEL;
        private Button btnLeft;
        private Button btnRight;
        private ToolTip toolTip1;
        private MenuStrip msp;
        private ToolStripMenuItem 左对齐ZToolStripMenuItem;
        private ToolStripMenuItem 居中XToolStripMenuItem;
        private ToolStripMenuItem 右对齐CToolStripMenuItem;
        private Label lab_len;
        private ToolStripMenuItem 水平对齐QToolStripMenuItem;
        private GroupBox groupBox2;
        private LinkLabel linkLDT;
        private SaveFileDialog saveFileDialog1;
        private OpenFileDialog openFileDialog1;
        private LinkLabel LinklbMB;
        private CheckBox chkCreateDate;
        private CheckBox chkToothPos;
        private CheckBox chkProduct;
        private CheckBox chkHospital;
        private CheckBox chkPatient;
        private CheckBox chkDoctor;
        private Label label13;
        private Label label23;
        private Label label25;
        private Label label24;
        private ComboBox cboSize;
        private ComboBox cboVersion;
        private CheckBox ckbisprice;
        private ToolStripMenuItem 水平对齐RToolStripMenuItem;
        private ToolStripMenuItem 左对齐QToolStripMenuItem;
        private ToolStripMenuItem 居中WToolStripMenuItem;
        private ToolStripMenuItem 右对齐EToolStripMenuItem;
        private Label labDR;
        private Label labDC;
        private ToolStripMenuItem 同高DToolStripMenuItem;
        private ToolStripMenuItem 同宽FToolStripMenuItem;
        private Label labHelp;
        private CheckBox ckbCard;
        private Label label26;
        private NumericUpDown numericUpDown1;
        private GroupBox kapian;
        private Label label27;
        private RadioButton rdbMaxYear;
        private RadioButton rdbMinYear;
        private RadioButton rdbN;
        private RadioButton rdbNYR;
        private Panel panel2;
        private Panel panel3;
        private Label label28;
        private ComboBox cmbProductSet;
        private NumericUpDown NumProNum;
        private CheckBox ckbPrintDirection;
        private CheckBox chkSendTime;
        private ToolStripMenuItem Hospitalitem;
        private CheckBox chkIsNewLine;
        private Label label29;
        private ComboBox cboCode;
        private GroupBox groupBox3;
        private Label label31;
        private Label label30;
        private ToolStripMenuItem tsmiCode;
        private ToolStripMenuItem 页码ToolStripMenuItem;
        private ToolStripMenuItem 背景toolStripMenuItem5;
        private ToolStripMenuItem 导入背景ToolStripMenuItem;
        private ToolStripMenuItem 删除背景ToolStripMenuItem;
        private OpenFileDialog openFileDialog2;
        private RadioButton rdbEvery;
        /// <summary>
        /// Holds a file path; stays null until assigned, so any read before assignment sees null.
        /// </summary>
        private string filename;//用于序列化的配置文件
        /// <summary>
        /// Starts false, so txb_zz begins in the first of its two states.
        /// </summary>
        private bool ISzz = false;//表示在txb_zz是展示，还是修改状态
        /// <summary>
        /// Starts at 1 rather than the int default of 0.
        /// </summary>
        private int intNoChage = 1;
        /// <summary>
        /// Static, so a value set by one form instance is seen by every later instance until the
        /// process ends.
        /// </summary>
        private static int DPI_x;
        private static int DPI_y;//设计软件预览页面的DPI
        /// <summary>
        /// Static string shared across instances, null until assigned.
        /// </summary>
        private static string DPI_X_Y;
        /// <summary>
        /// Static doubles default to 0.0 until assigned; any division by them before that would
        /// yield infinity or NaN rather than throw.
        /// </summary>
        private static double XZ_W;
        private static double XZ_H;
        /// <summary>
        /// Public and static, so other classes can read FrmPrint.printHeight and printWidth without
        /// holding a form instance; both are 0 until set.
        /// </summary>
        public static float printHeight;
        public static float printWidth;
        /// <summary>
        /// Being static, this flag outlives a single window, so closing and reopening the form does
        /// not reset it.
        /// </summary>
        private static string pl_name = "";//风格变更窗体第一次进入的标识
        private bool Open = false;
        /// <summary>
        /// Starts false; with no other initializer, the canvas counts as not yet placed.
        /// </summary>
        private bool isPanelChanged = false;//画布是否已放到 pl_sz 上
        /// <summary>
        /// Both dimensions default to 0 until parsed values are stored.
        /// </summary>
        private float ParsedHeight;
        private float ParsedWidth;//自定义纸张的高、宽（毫米）

        /// <summary>
        /// disposing is true when called through Dispose() and false from a finalizer; managed
        /// components are released only in the first case.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // The null check avoids a NullReferenceException when the container was never created.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            // Runs in both the disposing and finalizer paths so the Form base always releases its
            // own window resources, and it runs after the owned components are released.
            base.Dispose(disposing);
        }
    }
}
