using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

static class Ui
{
    const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance;

    public static T Get<T>(object owner, string field) { return (T)owner.GetType().GetField(field, Any).GetValue(owner); }

    public static object Call(object owner, string method, params object[] args)
    {
        return owner.GetType().GetMethods(Any).First(m => m.Name == method && m.GetParameters().Length == args.Length).Invoke(owner, args);
    }

    /// <summary>Lets queued messages (Invoke from worker threads) run until done() or ten seconds.</summary>
    public static void Pump(Func<bool> done)
    {
        for (int i = 0; i < 1000 && !done(); i++) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
    }

    /// <summary>
    /// Runs act and answers every modal dialog it opens (Mono's own dialog forms): a message box gets its first button
    /// (OK or Yes) and its text is returned; a save dialog gets saveAs typed in and Save.
    /// </summary>
    public static List<string> Answer(Action act, string saveAs = null)
    {
        var texts = new List<string>();
        var done = new HashSet<Form>();
        var timer = new Timer { Interval = 50 };
        timer.Tick += delegate
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
            {
                if (!f.Modal || !f.Visible || !done.Add(f)) continue;
                FieldInfo text = f.GetType().GetField("msgbox_text", Any);
                FieldInfo owner = f.GetType().GetField("owner", Any);
                if (text != null)
                {
                    texts.Add((string)text.GetValue(f));
                    f.Controls.OfType<Button>().First().PerformClick();
                }
                else if (owner != null && owner.GetValue(f) is SaveFileDialog && saveAs != null)
                {
                    string proposed = ((SaveFileDialog)owner.GetValue(f)).FileName;
                    texts.Add(proposed);
                    f.Controls.OfType<ComboBox>().First(c => c.Text == proposed).Text = saveAs;
                    f.Controls.OfType<Button>().First(b => b.Text == "Save").PerformClick();
                }
                else f.Close();
            }
        };
        timer.Start();
        try { act(); }
        finally { timer.Stop(); timer.Dispose(); }
        return texts;
    }
}
