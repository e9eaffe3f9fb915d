using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using SQLCode;

static class Ui
{
    const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance;

    public static T Get<T>(object owner, string field) { return (T)owner.GetType().GetField(field, Any).GetValue(owner); }

    public static void Set(object owner, string field, object value) { owner.GetType().GetField(field, Any).SetValue(owner, value); }

    public static void Call(object owner, string method, params object[] args)
    {
        owner.GetType().GetMethod(method, Any).Invoke(owner, args);
    }

    /// <summary>Closes the query window without its FormClosing handler, which would end the test run (Application.Exit).</summary>
    public static void Quit(Fm_Search f)
    {
        f.FormClosing -= (FormClosingEventHandler)Delegate.CreateDelegate(typeof(FormClosingEventHandler), f, "Fm_Search_FormClosing");
        f.Close();
    }

    /// <summary>
    /// Runs act; each modal window it opens is handed to the next of steps and closed after it if still open (a step's
    /// failure is thrown once act returns; what a step does that may show a window goes in an Answer of its own); a
    /// message box is closed and its text returned, a window beyond the steps closed and returned as "&lt;its name&gt;".
    /// </summary>
    public static List<string> Answer(Action act, params Action<Form>[] steps)
    {
        var texts = new List<string>();
        var queue = new Queue<Action<Form>>(steps);
        var done = new HashSet<Form>(Application.OpenForms.Cast<Form>());
        bool busy = false;
        Exception failure = null;
        var timer = new Timer { Interval = 100 };
        timer.Tick += delegate
        {
            if (busy) return;
            foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
            {
                if (!f.Modal || !f.Visible || !done.Add(f)) continue;
                FieldInfo text = f.GetType().GetField("msgbox_text", Any);
                if (text != null) { texts.Add((string)text.GetValue(f)); f.Close(); continue; }
                busy = true;
                try { if (queue.Count > 0) queue.Dequeue()(f); else texts.Add("<" + f.Name + ">"); }
                catch (Exception e) { failure = failure ?? e; }
                finally { busy = false; }
                if (f.Visible) { if (f is Fm_Search) Quit((Fm_Search)f); else f.Close(); }
            }
        };
        timer.Start();
        try { act(); }
        finally { timer.Stop(); timer.Dispose(); }
        if (failure != null) throw new Exception("a step failed", failure);
        return texts;
    }

    public static TreeNode Node(TreeNodeCollection nodes, string text)
    {
        return nodes.Cast<TreeNode>().FirstOrDefault(n => n.Text == text);
    }
}
