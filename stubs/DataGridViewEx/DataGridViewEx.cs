// Stand-in for the DataGridViewEx control library that 004_OBVATOR's forms use: a DataGridView (DgvEx) and a combo box
// column whose cells also take typed text (DataGridViewComboEditBoxColumn / DataGridViewComboEditBoxCell).
// - The column is a DataGridViewComboBoxColumn (Items, DisplayStyle, ...) whose cells are DataGridViewComboEditBoxCell.
// - The cell edits in a combo box the user can type into: the typed text becomes the cell's value as it is, whether or
//   not Items holds it (Items is left as the caller filled it), and a value that Items lacks is shown as its text rather
//   than raising DataError. A value that Items holds is handled as by DataGridViewComboBoxCell.
// - DgvEx is the DataGridView the forms hold these columns in; the cells do the work, so it adds nothing.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace DataGridViewEx
{
    public class DgvEx : DataGridView
    {
    }

    public class DataGridViewComboEditBoxColumn : DataGridViewComboBoxColumn
    {
        public DataGridViewComboEditBoxColumn()
        {
            CellTemplate = new DataGridViewComboEditBoxCell();
        }
    }

    public class DataGridViewComboEditBoxCell : DataGridViewComboBoxCell
    {
        public override void InitializeEditingControl(int rowIndex, object initialFormattedValue, DataGridViewCellStyle dataGridViewCellStyle)
        {
            // The editing control is shared by the grid's combo cells: its text changes after this set-up mark an
            // edit box cell changed.
            var combo = DataGridView?.EditingControl as ComboBox;
            if (combo != null) combo.TextChanged -= EditingTextChanged;
            base.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle);
            if (combo == null) return;
            combo.DropDownStyle = ComboBoxStyle.DropDown;
            combo.Text = Convert.ToString(initialFormattedValue);
            combo.TextChanged += EditingTextChanged;
        }

        private static void EditingTextChanged(object sender, EventArgs e)
        {
            var grid = (sender as IDataGridViewEditingControl)?.EditingControlDataGridView;
            if (grid != null && grid.IsCurrentCellInEditMode && grid.CurrentCell is DataGridViewComboEditBoxCell)
                grid.NotifyCurrentCellDirty(true);
        }

        private bool InItems(object value) => Items.Contains(value);

        protected override object GetFormattedValue(object value, int rowIndex, ref DataGridViewCellStyle cellStyle,
            TypeConverter valueTypeConverter, TypeConverter formattedValueTypeConverter, DataGridViewDataErrorContexts context)
        {
            if (value != null && value != DBNull.Value && !InItems(value)) return Convert.ToString(value);
            return base.GetFormattedValue(value, rowIndex, ref cellStyle, valueTypeConverter, formattedValueTypeConverter, context);
        }

        public override object ParseFormattedValue(object formattedValue, DataGridViewCellStyle cellStyle,
            TypeConverter formattedValueTypeConverter, TypeConverter valueTypeConverter)
        {
            var text = formattedValue as string;
            if (!string.IsNullOrEmpty(text) && !InItems(text)) return text;
            return base.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter);
        }
    }
}
