/*
 * Event data carrying a ChatBoxMessage and a settable Cancel flag.
 */
using System;

namespace ChatBoxProject
{
    public class ChatBoxSendMessageEventArgs : EventArgs
    {
        public bool Cancel { get; set; }

        public ChatBoxMessage Message { get; set; }
    }
}
