/*
 * Wraps another Control so it can be carried and copied as a Control itself.
 */
using System.Windows.Forms;

namespace SydeDex
{
    class Mycontrol : Control
    {
        internal Control ctrl;
        internal Mycontrol(Control ctr)
        {
            this.ctrl = ctr;
        }
        /// <summary>
        /// MemberwiseClone copies fields shallowly, so the clone refers to the same wrapped ctrl.
        /// </summary>
        internal Mycontrol CtrCopy()
        {
            return (Mycontrol)this.MemberwiseClone();
        }
    }
}
