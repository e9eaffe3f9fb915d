/*
 * Event data pairing a plain text string with a ChatBoxMessage.
 */
using System;

namespace ChatBoxProject
{
    public class ChatBoxMessageEventArgs : EventArgs
    {
        public string PlainText { get; set; }

        public ChatBoxMessage Message { get; set; }
    }
}
