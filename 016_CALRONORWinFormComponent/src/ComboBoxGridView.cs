/*
 * A ComboBox subclass that, instead of its native list, pops up a drop-down with a filter text box
 * above a read-only DataGridView bound to a DataTable. DataBind builds the grid columns and sets
 * the data source. Mouse presses and key presses on the combo call ShowDropDown. Edits in the
 * filter box run search, which narrows the table's DefaultView with a LIKE RowFilter and, for
 * small results, ranks rows through a hidden SortCol column. Enter or a double-click commits the
 * current row through PopupGridView, which fills ResultText, ResultValue and SelectedDataRow, sets
 * Text and raises AfterSelected.
 */
using System;
using System.Data;
using System.Windows.Forms;
using System.ComponentModel;
using System.Threading;
using System.Drawing;

namespace CALRONOR.WinForm.Component
{
    /// <summary>
    /// Makes AfterSelected the event the Windows Forms designer wires up when the control is
    /// double-clicked.
    /// </summary>
    [DefaultEvent("AfterSelected")]
    public class ComboBoxGridView : ComboBox
    {
        /// <summary>
        /// Win32 left-button press and double-click messages, intercepted in WndProc.
        /// </summary>
        private const int WM_LBUTTONDOWN = 0x0201;
        private const int WM_LBUTTONDBLCLK = 0x0203;
        private const string propertyGroup = "HF扩展属性";
        private const string evenGroup = "HF扩展属性";
        #region 属性
        /// <summary>
        /// Host for the grid; it is item 1 of dropDown.
        /// </summary>
        private ToolStripControlHost dataGridViewHost;
        /// <summary>
        /// Host for the filter text box; it is item 0 of dropDown, which RowFilterVisible toggles.
        /// </summary>
        private ToolStripControlHost textBoxHost;
        private ToolStripDropDown dropDown;
        private DataRow _selectedDataRow;
        private string m_searchFields = "";
        private string m_resultTextField = "";
        private string m_resultValueField = "";
        private string m_resultText = "";
        private string m_resultValue = "";
        private string m_selectFields = "";
        private bool m_Left = false;
        private bool notDropDown = false;
        private string m_NullValue = "";//用作空值时的表达式或返回值
        private int m_SelectedIndex = -1;//选择下标
        private bool IsInit = false;//是否初始化
        /// <summary>
        /// Toggled on each left-button press in WndProc to alternate between opening and closing
        /// the drop-down; PopupGridView resets it to false.
        /// </summary>
        private bool m_blDropShow=false;
        private bool m_blPopupAutoSize = false;
        #endregion

        #region 自定义事件
        /// <summary>
        /// Signature used by search to re-invoke itself on the UI thread.
        /// </summary>
        public delegate void MyInvoke();
        /// <summary>
        /// Raised by PopupGridView after ResultText, ResultValue and SelectedDataRow have been
        /// updated.
        /// </summary>
        [Browsable(true)]
        [Description("选中数据后执行的事件")]
        [Category("HF扩展属性")]
        public event AfterSelectedEventHandler AfterSelected;
        #endregion

        public ComboBoxGridView()
        {
            DrawDataGridView();
        }
        #region 公开的属性

        [Browsable(true), Category("HF扩展属性"), Description("空值时的默认值")]
        public string NullValue
        {
            get { return m_NullValue; }
            set { m_NullValue = value; }
        }

        [Category("HF扩展属性")]
        [Browsable(true)]
        [Description("需要模糊查询的字段，多个字段用逗号分隔")]
        public string SearchFields
        {
            get { return m_searchFields; }
            set { m_searchFields = value; }
        }

        [Category("HF扩展属性")]
        [Description("返回值Text对应的字段。")]
        [Browsable(true)]
        public string ResultTextField
        {
            get { return m_resultTextField; }
            set { m_resultTextField = value; }
        }

        [Browsable(true)]
        [Category("HF扩展属性")]
        [Description("是否显示条件输入窗口。")]
        public bool RowFilterVisible
        {
            // Items[0] is the text-box host added first in DrawDataGridView; a value set before
            // DataBind is lost because DataBind builds a new drop-down.
            get { return dropDown.Items[0].Visible; }
            set { dropDown.Items[0].Visible = value; }
        }

        [Category("HF扩展属性")]
        [Browsable(true)]
        [Description("返回值Value对应的字段。")]
        public string ResultValueField
        {
            get { return m_resultValueField; }
            set { m_resultValueField = value; }
        }

        [Browsable(false)]
        [Category("HF扩展属性")]
        [Description("选中的行返回值Text。")]
        public string ResultText
        {
            get { return m_resultText; }
        }

        [Browsable(false)]
        [Category("HF扩展属性")]
        [Description("选中的行的返回值Value")]
        public string ResultValue
        {
            get { return m_resultValue; }
        }

        [Category("HF扩展属性")]
        [Browsable(false)]
        [Description("选中的行")]
        public DataRow SelectedDataRow
        {
            get { return _selectedDataRow; }
        }

        public DataView DataView
        {
            get
            {
                // Returns the table's DefaultView, which is the view the bound grid displays, so a
                // RowFilter set here filters the grid. Returns null when the grid's source is none
                // of DataTable, DataView or BindingSource.
                DataTable dt = GetDataTableFromDataSource();
                if (dt == null)
                {
                    return null;
                }
                return dt.DefaultView;
            }
        }
        /// <summary>
        /// 对查看GridView 进行设置
        /// </summary>
        [Browsable(false)]
        [Category("HF扩展属性")]
        [Description("设置DataGridView属性")]
        public DataGridView DataGridView
        {
            // DataBind replaces this grid, so settings made through this property before DataBind
            // go to the discarded instance.
            get { return dataGridViewHost.Control as DataGridView; }
        }

        /// <summary>
        /// 查询输入框
        /// </summary>
        [Browsable(false)]
        [Category("HF扩展属性")]
        [Description("查询输入框。")]
        private TextBox TextBox
        {
            get { return textBoxHost.Control as TextBox; }
        }

        [Description("GridView显示的字段，多个字段用逗号分隔 。")]
        [Browsable(true)]
        [Category("HF扩展属性")]
        public string SelectFields
        {
            get { return m_selectFields; }
            set { m_selectFields = value; }
        }

        [Category("HF扩展属性")]
        [Description("传值这个字段的话，只从左侧检索")]
        [Browsable(true)]
        public bool IsLikeLeft
        {
            get
            { return m_Left; }
            set
            { m_Left = value; }
        }

        [Category("HF扩展属性")]
        [Description("传值这个字段的话，不进行下拉框检索")]
        [Browsable(true)]
        public bool IsNotDropDown
        {
            get
            { return notDropDown; }
            set
            { notDropDown = value; }
        }

        [Category("HF扩展属性")]
        [Description("下拉表格尺寸是否为自动")]
        [Browsable(true)]
        public bool PopupGridAutoSize
        {
            get
            { return m_blPopupAutoSize; }
            set
            { m_blPopupAutoSize = value; }
        }



        #endregion

        #region 导出方法

        /// <summary>
        /// 绘制显示内容区域
        /// </summary>
        private void DrawDataGridView()
        {
            // Called from the constructor and again from every DataBind, each time building a new
            // grid, text box and drop-down and replacing the old ones.
            DataGridView dataGridView = new DataGridView();
            dataGridView.ScrollBars = ScrollBars.Both;
            dataGridView.AutoSize = true;
            dataGridView.AllowUserToAddRows = false;
            dataGridView.AllowUserToDeleteRows = false;
            dataGridView.AllowUserToResizeRows = false;
            dataGridView.Dock = DockStyle.Fill;
            dataGridView.BackgroundColor = SystemColors.Control;
            dataGridView.BorderStyle = BorderStyle.None;
            dataGridView.ReadOnly = true;
            dataGridView.AllowUserToAddRows = false;
            dataGridView.RowHeadersVisible = false;
            dataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            dataGridView.DoubleClick += new EventHandler(this.dataGridView_DoubleClick);
            dataGridView.KeyDown += new KeyEventHandler(this.dataGridView_KeyDown);
            dataGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells;

            // The grid is parented to a Form that is never shown before being wrapped in a
            // ToolStripControlHost.
            Form f = new Form();
            f.Controls.Add(dataGridView);
            f.SuspendLayout();
            dataGridViewHost = new ToolStripControlHost(dataGridView);
            // Reads PopupGridAutoSize at build time: false from the constructor, so the property
            // only takes effect through the rebuild in DataBind.
            dataGridViewHost.AutoSize = m_blPopupAutoSize;

            //textBox
            TextBox textBox = new TextBox();
            // The width is the grid's width at creation, before any data is bound.
            textBox.Width = dataGridView.Width;
            textBox.TextChanged += new EventHandler(textBox_TextChanged);
            textBox.KeyDown += new KeyEventHandler(textBox_KeyDown);
            textBoxHost = new ToolStripControlHost(textBox);
            textBoxHost.AutoSize = false;

            //下拉的panel
            this.dropDown = new ToolStripDropDown();
            // Order matters: the text box is item 0 and the grid item 1.
            this.dropDown.Items.Add(textBoxHost);
            this.dropDown.Items.Add(dataGridViewHost);

        }

        /// <summary>
        /// 数据绑定
        /// </summary>
        /// <param name="dt"></param>
        public void DataBind(DataTable dt)
        {
            // Rebuilds the drop-down so the new grid starts without columns from a previous
            // binding.
            DrawDataGridView();
            // Without SelectFields the grid auto-generates its columns and gets no SortCol column,
            // so search filters but never re-ranks rows.
            if (m_selectFields != string.Empty)
            {
                // SortCol is added to the caller's DataTable itself. Binding the same table again
                // reuses the column that already exists.
                DataColumn dclSortCol = new DataColumn("SortCol", typeof(int));
                if (!dt.Columns.Contains("SortCol")) dt.Columns.Add(dclSortCol);
                DataGridView.Columns.Clear();
                this.DataGridView.AutoGenerateColumns = false;
                // Entries are used exactly as written, so "Code,Name" gives columns Code, Name and
                // the hidden SortCol, while "Code, Name" gives a column named " Name".
                foreach (string Field in m_selectFields.Split(',')) 
                {
                    DataGridViewTextBoxColumn dgc = new DataGridViewTextBoxColumn();
                    dgc.Name = Field;
                    dgc.DataPropertyName = Field;
                    this.DataGridView.Columns.Add(dgc);
                }

                DataGridViewTextBoxColumn SortCol = new DataGridViewTextBoxColumn();
                SortCol.Name = "SortCol";
                SortCol.Visible = false;
                SortCol.DataPropertyName = "SortCol";
                DataGridView.Columns.Add(SortCol);
            }
            this.DataGridView.DataSource = dt;
        }

        public string GetDataProperty(string sColumn)
        {
            string s = "";
            // Reads from the DataView, but the column must also exist in the grid. Otherwise an
            // empty string is returned.
            if (this.DataView != null && DataGridView.Columns.Contains(sColumn) && m_SelectedIndex >= 0) 
            {
                // m_SelectedIndex is -1 until a row has been picked, and nothing is read until
                // then. The index refers to the filtered and sorted view.
                s = this.DataView[m_SelectedIndex][sColumn].ToString();
            }
            return s;
        }
        #endregion

        #region 内部私有方法
        public void dataGridView_DoubleClick(object sender, EventArgs e)
        {
            // Double-clicking a grid row commits it the same way Enter does.
            PopupGridView(e);
        }

        /// <summary>
        /// Despite its name, commits the current grid row and closes the drop-down. With no
        /// selected row it only closes.
        /// </summary>
        private void PopupGridView(EventArgs e)
        {
            if (DataGridView.SelectedRows.Count > 0)
            {
                DataGridViewRow dr = DataGridView.CurrentRow;
                // The grid index is also the position in the filtered and sorted DataView that
                // GetDataProperty later reads.
                m_SelectedIndex = dr.Index;
                // When the result field is not a grid column, the previous ResultText is kept.
                // ResultValue below works the same way.
                if (DataGridView.Columns.Contains(m_resultTextField)) 
                {
                    m_resultText = dr.Cells[m_resultTextField].Value.ToString();
                }
                if (DataGridView.Columns.Contains(m_resultValueField)) 
                {
                    m_resultValue = dr.Cells[m_resultValueField].Value.ToString();
                }                
                this.Text = m_resultText;
                _selectedDataRow = (dr.DataBoundItem as DataRowView).Row;
                OnAfterSelected(this, new AfterSelectedEventArgs(dr.Index, m_resultText, m_resultValue, _selectedDataRow));
            }
            dropDown.Close();
            // Resetting the toggle makes the next mouse press on the combo open the drop-down
            // again.
            m_blDropShow = false;
        }


        private DataTable GetDataTableFromDataSource()
        {
            return GetDataTableFromDataSource(DataGridView.DataSource);
        }

        private DataTable GetDataTableFromDataSource(object dataSource)
        {
            if (dataSource is DataTable)
            {
                return (DataTable)dataSource;
            }
            if (dataSource is DataView)
            {
                return ((DataView)dataSource).Table;
            }
            if (dataSource is BindingSource)
            {
                // Only DataTable or DataView are handled inside a BindingSource; any other inner
                // source makes the cast throw.
                object binds = ((BindingSource)dataSource).DataSource;
                if (binds is DataTable)
                    return (DataTable)binds;
                return ((DataView)binds).Table;
            }
            return null;
        }

        private void ShowDropDown()
        {
            if (dropDown != null)
            {
                // Preselects the first row so Enter in the grid has a row to commit.
                DataGridView.ClearSelection();
                if (DataGridView.RowCount > 0)
                {
                    DataGridView.Rows[0].Selected = true;
                    DataGridView.CurrentCell = DataGridView.Rows[0].Cells[0];
                }
                DataGridView.Focus();
                if (DataView != null)
                {
                    // IsInit stops textBox_TextChanged from starting a search while the combo's
                    // text is copied into the filter box.
                    IsInit = true;
                    TextBox.Text = this.Text;
                    IsInit = false;
                    // Clears any earlier filter so the drop-down opens with all rows shown.
                    DataView.RowFilter = "";
                    // Opens the drop-down directly below the combo.
                    dropDown.Show(this, 0, this.Height);
                    TextBox.Focus();
                    // Selecting all the text means the next typed character replaces the copied
                    // text.
                    TextBox.SelectAll();
                }

                
            }
        }

        private void dataGridView_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyData == Keys.Enter)
            {
                PopupGridView(e);
            }
        }

        protected void OnAfterSelected(object sender, AfterSelectedEventArgs e)
        {
            if (AfterSelected != null)
            {
                AfterSelected(sender, e);
            }
        }

        private string replaceFilter(string filter)
        {
            string f = filter;
            // Rewrites the user's text for use inside the quoted LIKE literal: single quotes are
            // doubled so the literal is not closed early, and the LIKE wildcards % and * and the
            // bracket characters are enclosed in brackets.
            f = f.Replace("[", "[[]");
            f = f.Replace("]", "[]]");
            f = f.Replace("%", "[%]");
            f = f.Replace("'", "''");
            f = f.Replace("*", "[*]");
            return f;
        }

        private void addSortColumnValue()
        {
            // Each row's SortCol becomes the position of the filter text in the lowercased
            // result-text cell. With filter "ab", "Abc" gets 0 and "Cab" gets 1, so an ascending
            // sort puts prefix matches first. A row that matched only through another search field
            // gets -1 and sorts ahead of both.
            string sTextOfObject = "";
            foreach (DataGridViewRow dgr in DataGridView.Rows)
            {
                sTextOfObject = dgr.Cells[m_resultTextField].Value.ToString().ToLower();
                dgr.Cells["sortcol"].Value = sTextOfObject.IndexOf(TextBox.Text.ToLower());
            }
        }

        private string GetRowFilterString(string sText)
        {

            string RowFilter = "";
            // With no ResultTextField, the first table column becomes the result-text field, and
            // this choice is kept for later calls.
            if (m_resultTextField == string.Empty || m_resultTextField == null)
            {
                m_resultTextField = this.DataView.Table.Columns[0].ColumnName;
            }
            // With no SearchFields, every table column is searched and the list is stored for
            // later calls. Because DataBind adds SortCol to the table, SortCol is included too.
            if (m_searchFields == string.Empty)
            {
                foreach (DataColumn dcl in DataView.Table.Columns) 
                {
                    m_searchFields=m_searchFields+dcl.ColumnName+",";
                }
                m_searchFields = m_searchFields.Trim().TrimEnd(",".ToCharArray());
            }
            foreach (string f in m_searchFields.Split(','))
            {

                // Each field is converted to text, so numeric columns can be matched too. Fields
                // "Code,Name" and text "a'b" give Convert(Code,'System.String') like '%a''b%' or
                // Convert(Name,'System.String') like '%a''b%'.
                RowFilter += "Convert(" + f + ",'System.String') like '%" + replaceFilter(sText) + "%' or ";
            }
            // TrimEnd removes the characters 'o' and 'r' from the trailing " or" and stops at the
            // space, because every clause ends in %'.
            RowFilter = RowFilter.Trim().TrimEnd("or".ToCharArray());
            return RowFilter;
        }

        private void search()
        {
            
                // Called from the worker thread started in textBox_TextChanged. Invoke blocks that
                // thread and runs this method on the UI thread, so the grid and view are only
                // touched there.
                if (this.InvokeRequired)
                {
                    this.Invoke(new MyInvoke(search));
                }
                else 
                {
                    // The combo's own text follows the filter box while typing.
                    this.Text = TextBox.Text;
                    if (DataView == null) return;
	                DataView.RowFilter = GetRowFilterString(TextBox.Text);
                    // Ranking is skipped when more than 50 rows remain or when DataBind created no
                    // SortCol column.
                    if (DataView.Count > 50 || !DataGridView.Columns.Contains("SortCol"))
                    {
                        return;
                    }
	                addSortColumnValue();
	                // Sorting the bound grid sets the DataView's sort, so later index lookups
	                // follow this order.
	                DataGridView.Sort(DataGridView.Columns["SortCol"],System.ComponentModel.ListSortDirection.Ascending);
                }
            
        }

        private Thread t;

        private void textBox_TextChanged(object sender, EventArgs e)
        {
            // Ignores the text that ShowDropDown copies in.
            if(IsInit) return;
            
            // Each edit starts its own thread; t keeps only the latest one.
            t = new Thread(()=>{
                search();
            });
            t.Start();
               
        }

        private void textBox_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyData == Keys.Enter)
            {
                PopupGridView(e);
                return;
            }
            // Up and Down both move focus from the filter box into the grid.
            if (e.KeyData == Keys.Down || e.KeyData == Keys.Down||e.KeyData==Keys.Up)
            {
                int index = 0;
                DataGridView.Focus();
                DataGridView.ClearSelection();
                if (DataGridView.Rows.Count > 1)
                {
                    index = 1;
                }                
                // Row 1 is chosen when there is more than one row, otherwise row 0. With no rows,
                // nothing is selected.
                if (DataGridView.Rows.Count == 0) return;
                DataGridView.Rows[index].Selected = true;
                DataGridView.CurrentCell = DataGridView.Rows[index].Cells[0];
                DataGridView.BeginEdit(true);
                DataGridView.Focus();
            }

        }
        #endregion

        #region 重写的方法
        protected override void OnKeyDown(KeyEventArgs e)
        {
            // Enter is not passed to the base ComboBox at all.
            if (e.KeyData != Keys.Enter)
            {
                base.OnKeyDown(e);
                if (e.KeyData != Keys.F9 && e.KeyData != Keys.F11)//因为F9和F11影响客户端快捷键
                {
                    // Any other key opens the drop-down, including the arrow keys.
                    ShowDropDown();
                }
            }
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            // A typed letter or digit replaces the filter text, and that change starts a search.
            // Handled stops the combo from inserting the character itself.
            if (Char.IsDigit(e.KeyChar) || Char.IsLetter(e.KeyChar))
            {
                TextBox.Text = e.KeyChar.ToString();
                TextBox.SelectionStart = TextBox.Text.Length;
                e.Handled = true;
            }
            base.OnKeyPress(e);
        }

        protected override void WndProc(ref Message m)
        {
            // Left-button presses are not passed to the base procedure, so the native list never
            // opens. Each press flips m_blDropShow, and the drop-down opens only when
            // IsNotDropDown is false.
            if (m.Msg == WM_LBUTTONDBLCLK || m.Msg == WM_LBUTTONDOWN)
            {
                if (m_blDropShow) m_blDropShow = false;
                else m_blDropShow = true;
                if (m_blDropShow&&!IsNotDropDown) ShowDropDown();
                else dropDown.Close();
            }
            else
            {
                base.WndProc(ref m);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                // Nulling the field makes a second Dispose skip this block.
                if (this.dropDown != null)
                {
                    dropDown.Dispose();
                    dropDown = null;
                }
            }
            base.Dispose(disposing);
        }
        #endregion
    }

    #region ComboBoxGridView Event Class
    /// <summary>
    /// Snapshot of a committed row: the grid row index, the text and value taken from the result
    /// fields, and the underlying DataRow.
    /// </summary>
    public class AfterSelectedEventArgs : EventArgs
    {
        private int _rowIndex;
        private DataRow _selectedDataRow;
        private string _selectedText;
        private string _selectedValue;
        public int RowIndex
        {
            get { return _rowIndex; }
            set { _rowIndex = value; }
        }
        public string SelectedText
        {
            get { return _selectedText; }
            set { _selectedText = value; }
        }
        public string SelectedValue
        {
            get { return _selectedValue; }
            set { _selectedValue = value; }
        }
        public DataRow SelectedDataRow
        {
            get { return _selectedDataRow; }
            set { _selectedDataRow = value; }
        }
        public AfterSelectedEventArgs(int rowIndex, string text, string value, DataRow dr)
        {
            this._rowIndex = rowIndex;
            this._selectedText = text;
            this._selectedValue = value;
            this._selectedDataRow = dr;
        }
    }
    #endregion

    #region ComboBoxGridView Delgate
    /// <summary>
    /// Handler type for ComboBoxGridView.AfterSelected.
    /// </summary>
    public delegate void AfterSelectedEventHandler(object sender, AfterSelectedEventArgs e);
    #endregion
}
