using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

static class Ui
{
    const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance;

    public static T Get<T>(object owner, string field) { return (T)owner.GetType().GetField(field, Any).GetValue(owner); }

    /// <summary>
    /// Runs act while a timer answers the modal windows it opens: a message box is answered with the button whose text
    /// is next in answers (OK when none is left) and its text is returned; any other modal form is handed to onForm.
    /// </summary>
    public static List<string> Answer(Action act, Action<Form> onForm, params string[] answers)
    {
        var texts = new List<string>();
        var seen = new HashSet<Form>();
        var timer = new Timer { Interval = 100 };
        timer.Tick += delegate
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
            {
                if (!f.Visible || !f.Modal || !seen.Add(f)) continue;
                FieldInfo text = f.GetType().GetField("msgbox_text", Any);
                if (text == null) { onForm(f); continue; }
                texts.Add((string)text.GetValue(f));
                string answer = texts.Count <= answers.Length ? answers[texts.Count - 1] : "OK";
                ((Button[])f.GetType().GetField("buttons", Any).GetValue(f)).First(b => b != null && b.Text == answer).PerformClick();
            }
        };
        timer.Start();
        try { act(); }
        finally { timer.Stop(); timer.Dispose(); }
        return texts;
    }
}
