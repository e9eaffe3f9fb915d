using System.Media;


namespace ChatBoxProject
{
    /// <summary>
    /// Specify a linked message.
    /// </summary>
    public class ChatBoxLinkedMessage
    {
        /// <summary>
        /// Start position of message relative to ChatBox input.
        /// </summary>
        public int StartPosition { get; set; }

        /// <summary>
        /// Length of message
        /// </summary>
        public int MessageLength { get; set; }

        /// <summary>
        /// If message is playable then we can stop it not start another one.
        /// </summary>
        public SoundPlayer RunningPlayer { get; set; }

        /// <summary>
        /// It's reference to messa what was generated on SendMessage
        /// </summary>
        public ChatBoxMessage RelativeMessage { get; set; }
    }

}
