/*
 * These tests place a ChatBox filling a shown 500 by 400 form and drive it through its named child
 * controls: the compose box rtbBottom, the send button btnSend and the RichTextBoxEx view rtbTop.
 * They check that a SendMessage handler can cancel a send, that typed "{0}" stays literal, that a
 * file link saves the message's bytes, that a double-click reports the message with its plain
 * text, and that select-all selects the whole view.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using ChatBoxProject;
using RichTextBoxLinks;
using Xunit;

/// <summary>The chat with doctors (004 frmOrderCommunication): a ChatBox on a shown form, as 004 places it.</summary>
public class ChatBoxTests
{
    static ChatBox Show(Form form)
    {
        // SelfName is the sender name the first test expects on the sent message and in the view's
        // header line.
        var box = new ChatBox { Dock = DockStyle.Fill, SelfName = "技师甲" };
        form.Size = new Size(500, 400);
        form.Controls.Add(box);
        form.Show();
        return box;
    }

    [Fact]
    public void TypedMessageIsSentUnlessTheHostCancels()
    {
        using (var form = new Form())
        {
            ChatBox box = Show(form);
            var sent = new List<ChatBoxMessage>();
            // Starting with cancel true makes the first click a cancelled send: DataSource stays
            // null and the compose text is kept.
            bool cancel = true;
            // The handler records every message offered, cancelled or not, so sent[1] is the
            // message of the second click.
            box.SendMessage += (s, e) => { sent.Add(e.Message); e.Cancel = cancel; };
            var compose = Ui.Get<RichTextBox>(box, "rtbBottom");
            var send = Ui.Get<Button>(box, "btnSend");

            compose.Text = "牙色已确认";
            send.PerformClick();
            Assert.Null(box.DataSource);
            Assert.Equal("牙色已确认", compose.Text);

            // With cancel false the second click goes through: the very object the handler saw
            // becomes the only DataSource entry and the compose box is cleared.
            cancel = false;
            send.PerformClick();
            ChatBoxMessage m = box.DataSource.Single();
            Assert.Same(sent[1], m);
            Assert.Equal(new[] { "技师甲", "牙色已确认" }, new[] { m.SenderName, m.Text });
            Assert.Equal("", compose.Text);
            string shown = Ui.Get<RichTextBoxEx>(box, "rtbTop").Text;
            // The header is sender, space, the send time as "hh:mm:ss" (12-hour clock) and a
            // colon.
            Assert.Contains("技师甲 " + m.SendTime.ToString("hh:mm:ss") + ":", shown);
            Assert.Contains("牙色已确认", shown);
        }
    }

    [Fact]
    public void TypedBraceNumberIsShownAsPlainText()
    {
        using (var form = new Form())
        {
            ChatBox box = Show(form);
            // Typed "{0}" must appear verbatim, although in a message with HyperTextDatas the
            // third test shows "{0}" replaced by link text.
            Ui.Get<RichTextBox>(box, "rtbBottom").Text = "按方案{0}制作";
            Ui.Get<Button>(box, "btnSend").PerformClick();
            Assert.Contains("按方案{0}制作", Ui.Get<RichTextBoxEx>(box, "rtbTop").Text);
        }
    }

    [Fact]
    public void LinkedFileIsSavedFromItsLinkAndMessageClickGivesPlainText()
    {
        using (var form = new Form())
        {
            ChatBox box = Show(form);
            byte[] scan = { 1, 2, 3, 4 };
            // One message as DataSource plus one AddMessage gives two entries, with the file
            // message at index 1.
            box.DataSource = new List<ChatBoxMessage> { new ChatBoxMessage { SenderName = "王医生", SendTime = DateTime.Now, Text = "请尽快排产", HyperTextDatas = new List<ChatBoxMessageData>() } };
            box.AddMessage(new ChatBoxMessage
            {
                SenderName = "王医生", SendTime = DateTime.Now, Text = "口扫数据{0}",
                HyperTextDatas = new List<ChatBoxMessageData> { new ChatBoxMessageData { Data = scan, Type = ChatBoxMessageDataType.File, FileName = "scan.stl" } }
            });
            Assert.Equal(2, box.DataSource.Count);

            var view = Ui.Get<RichTextBoxEx>(box, "rtbTop");
            int at = view.Text.IndexOf("点击获取文件1,0");
            // Above zero because the message's header line comes before its link text.
            Assert.True(at > 0);
            // Two characters into the link text; the extra 1 and 2 pixels move the point inside
            // that character cell, so the click lands within the link's range.
            Point p = view.GetPositionFromCharIndex(at + 2);
            // A unique temporary name keeps runs apart; the finally block deletes the file.
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".stl");
            try
            {
                // A left click, which RichTextBoxEx turns into LinkClicked when it falls inside a
                // stored link range; asked must hold only the file's FileName and the file the
                // scan's four bytes.
                var asked = Ui.Answer(() => Ui.Call(view, "OnMouseClick", new MouseEventArgs(MouseButtons.Left, 1, p.X + 1, p.Y + 2, 0)), file);
                Assert.Equal(new[] { "scan.stl" }, asked);
                Assert.Equal(scan, File.ReadAllBytes(file));
            }
            finally { File.Delete(file); }

            ChatBoxMessageEventArgs clicked = null;
            box.MessageClick += (s, e) => clicked = e;
            // The caret is put at the link's start before the double-click.
            view.Select(at, 0);
            Ui.Call(view, "OnMouseDoubleClick", new MouseEventArgs(MouseButtons.Left, 2, p.X + 1, p.Y + 2, 0));
            Assert.Same(box.DataSource[1], clicked.Message);
            // The plain text is the message text without the "{0}" placeholder.
            Assert.Equal("口扫数据", clicked.PlainText);

            Ui.Get<ToolStripMenuItem>(box, "tsmiViewerSelectAll").PerformClick();
            Assert.Equal(view.Text, view.SelectedText);
        }
    }
}
