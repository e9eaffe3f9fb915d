/*
 * Drives ComboBoxGridView as a user would. A typed key goes into the combo's search box, and the
 * filter reaches DataView later, so each test pumps messages until the view has the expected count
 * or 2 s pass. The first test picks the one remaining row by double-click. It expects that row's
 * Code as ResultValue and in AfterSelected, and its Name as Text. The second test presses Down in
 * the search box with nothing listed.
 */
using System;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using CALRONOR.WinForm.Component;
using Xunit;

public class ComboBoxGridViewTests
{
    // Typing on the combo as a user would: a letter seeds the search box.
    class TypedCombo : ComboBoxGridView
    {
        /// <summary>
        /// OnKeyPress is protected; this subclass lets the tests raise it.
        /// </summary>
        public void Type(char c) { OnKeyPress(new KeyPressEventArgs(c)); }
    }

    [Fact]
    public void TypedFilterNarrowsTheListAndThePickedRowGivesItsValue()
    {
        var dt = new DataTable();
        dt.Columns.Add("Code"); dt.Columns.Add("Name");
        dt.Rows.Add("A1", "alpha"); dt.Rows.Add("B2", "beta"); dt.Rows.Add("G3", "gamma");
        using (var form = new Form())
        {
            // ResultTextField feeds Text and ResultValueField feeds ResultValue, as the asserts
            // expect.
            var combo = new TypedCombo { SelectFields = "Code,Name", ResultTextField = "Name", ResultValueField = "Code" };
            form.Controls.Add(combo);
            form.Show();
            combo.DataBind(dt);
            AfterSelectedEventArgs picked = null;
            combo.AfterSelected += (s, e) => picked = e;

            combo.Type('b');
            // Runs at most 200 rounds of 10 ms. DoEvents lets pending messages run so the filter
            // can apply.
            for (int i = 0; i < 200 && combo.DataView.Count != 1; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
            // 'b' matches only the beta row.
            Assert.Equal(1, combo.DataView.Count);

            combo.DataGridView.Rows[0].Selected = true;
            combo.DataGridView.CurrentCell = combo.DataGridView.Rows[0].Cells[0];
            // The handler is public and is called directly after the row is selected and made
            // current.
            combo.dataGridView_DoubleClick(combo.DataGridView, EventArgs.Empty);

            Assert.Equal("B2", combo.ResultValue);
            Assert.Equal("beta", combo.Text);
            Assert.Equal("B2", picked.SelectedValue);
        }
    }

    [Fact]
    public void DownInTheSearchBoxWhenNothingMatchesSelectsNoRow()
    {
        var dt = new DataTable();
        dt.Columns.Add("Code"); dt.Columns.Add("Name");
        dt.Rows.Add("A1", "alpha");
        using (var form = new Form())
        {
            var combo = new TypedCombo { SelectFields = "Code,Name", ResultTextField = "Name", ResultValueField = "Code" };
            form.Controls.Add(combo);
            form.Show();
            combo.DataBind(dt);

            combo.Type('z');
            for (int i = 0; i < 200 && combo.DataView.Count != 0; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
            Assert.Equal(0, combo.DataView.Count);

            // The search box is a non-public TextBox property and OnKeyDown is protected on
            // Control, so both are reached by reflection.
            var search = typeof(ComboBoxGridView).GetProperty("TextBox", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(combo);
            typeof(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(search, new object[] { new KeyEventArgs(Keys.Down) });
            // With an empty view, Down is expected to leave no row selected.
            Assert.Empty(combo.DataGridView.SelectedRows);
        }
    }
}
