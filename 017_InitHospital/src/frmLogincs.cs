using System;
using System.Drawing;
using System.Windows.Forms;
using System.IO;
using SydeDex;

namespace InitHospital
{
    public partial class frmLogincs : Form
    {
        ClassSQL CLsql = new ClassSQL();
        XMLRead xmlnew = new XMLRead(); 
        public frmLogincs()
        {
            InitializeComponent();
        }

        /// <summary>
        /// 页面加载事件，窗体居中显示，且禁止最大化和最小化
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void frmLogincs_Load(object sender, EventArgs e)
        {
            int x;
            int y;
            int fullHeight = System.Windows.Forms.SystemInformation.WorkingArea.Height;
            int fullWidth = System.Windows.Forms.SystemInformation.WorkingArea.Width;
            int currentHeight = this.Size.Height;
            int currentWidth = this.Size.Width;
            x = fullWidth / 2 - currentWidth / 2;
            y = fullHeight / 2 - currentHeight / 2;
            this.SetDesktopLocation(x, y);
            MaximizeBox = false;
            MinimizeBox = false;

            // Both branches end with the text boxes filled from the static XMLRead fields. When no
            // file exists, one is first created from the box contents.
            if (File.Exists(Application.StartupPath + "/regedit.xml"))
            {
                xmlnew.xmlWAndR(Application.StartupPath + "/regedit.xml"); 
            }
            else
            { CLsql.CreateXml(Application.StartupPath + "/regedit.xml", txtserver.Text, txtuid.Text, txtpwd.Text, txtDB.Text); }

            txtserver.Text = XMLRead.server;
            txtpwd.Text = XMLRead.Spwd;
            txtuid.Text = XMLRead.Suid;
            txtDB.Text = XMLRead.database;
        }

        private void btnCon_Click(object sender, EventArgs e)
        {
            // Settings are saved and the next form opened only when sqlState returns true.
            // Otherwise sqlState has said why, and this window stays.
            if (CLsql.sqlState(txtserver.Text, txtuid.Text, txtpwd.Text, txtDB.Text))
            {
                CLsql.writeXML(Application.StartupPath + "/regedit.xml", txtserver.Text, txtuid.Text, txtpwd.Text, txtDB.Text);
                Form1 frm = new Form1();
                // Hidden rather than closed, because this is the form given to Application.Run and
                // closing it would end the program; it closes, ending the program, once Form1 has closed.
                this.Hide();
                frm.ShowDialog();
                this.Close();
            }
        }

        private void frmLogincs_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Application.Exit called inside Form1 is refused here, so that this form closes itself
            // after Form1: under Mono that call would dispose it and leave Application.Run waiting.
            e.Cancel = e.CloseReason == CloseReason.ApplicationExitCall;
        }
    }
}
