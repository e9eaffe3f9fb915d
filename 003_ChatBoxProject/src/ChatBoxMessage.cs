/*
 * Holds one chat message: sender name, send time, text, and a list of ChatBoxMessageData items.
 */
using System;
using System.Collections.Generic;

namespace ChatBoxProject
{
    public class ChatBoxMessage
    {
        public string SenderName { get; set; }

        public DateTime SendTime { get; set; }

        public string Text { get; set; }


        public List<ChatBoxMessageData> HyperTextDatas { get; set; }
    }
}
