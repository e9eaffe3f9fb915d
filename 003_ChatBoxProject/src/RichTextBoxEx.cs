using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace RichTextBoxLinks
{
    /// <summary>
    /// Stands in for the RichTextBoxLinks control (a RichTextBox whose links may be any text), in managed code: Mono's
    /// RichTextBox has no link character format, so the inserted link ranges are kept here and a click inside one
    /// raises LinkClicked with the link's text.
    /// </summary>
    public class RichTextBoxEx : RichTextBox
    {
        private readonly List<KeyValuePair<int, string>> links = new List<KeyValuePair<int, string>>();

        /// <summary>
        /// Inserts text as a link at the caret.
        /// </summary>
        public void InsertLink(string text)
        {
            int position = SelectionStart;
            SelectedText = text;
            Select(position, text.Length);
            SelectionColor = Color.Blue;
            SelectionFont = new Font(Font, FontStyle.Underline);
            Select(position + text.Length, 0);
            SelectionColor = ForeColor;
            SelectionFont = Font;
            links.Add(new KeyValuePair<int, string>(position, text));
        }

        protected override void OnTextChanged(System.EventArgs e)
        {
            if (TextLength == 0)
                links.Clear();
            base.OnTextChanged(e);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button != MouseButtons.Left)
                return;
            int index = GetCharIndexFromPosition(e.Location);
            foreach (KeyValuePair<int, string> link in links)
            {
                if (index >= link.Key && index < link.Key + link.Value.Length
                    && link.Key + link.Value.Length <= TextLength && Text.Substring(link.Key, link.Value.Length) == link.Value)
                {
                    OnLinkClicked(new LinkClickedEventArgs(link.Value));
                    return;
                }
            }
        }
    }
}
