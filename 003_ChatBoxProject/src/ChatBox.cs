/*
 * A chat control built from a read-only viewer pane and a compose pane. Each render clears the
 * viewer and rebuilds it from dataSource. While it does so, it records each message's character
 * span and its link targets in LinkedMessage, so that later clicks and double-clicks can be mapped
 * back to a message and its attached data. Message text carries placeholders "{n}" that point into
 * HyperTextDatas; images are pasted in, and sounds and files become links. Sending reverses this:
 * it turns pictures in the compose box into placeholders with JPEG bytes, raises SendMessage, and
 * re-renders unless a handler cancels. Images move through the system clipboard, which is cleared
 * before and after each transfer, so whatever it held before is discarded.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;
using System.Media;


namespace ChatBoxProject
{


    public partial class ChatBox : UserControl
    {
        
        /// <summary>
        /// Link text is a label, then a LinkedMessage index, then the divider, then a
        /// HyperTextDatas index. For example, GET_FILE_LABEL + "2,0" points to data 0 of message 2.
        /// MappingLinkedMessageData recognises links by these same label prefixes, so changing a
        /// label changes which clicks resolve.
        /// </summary>
        private const string PLAY_SOUND_LABEL = "点击播放音频";
        private const string GET_FILE_LABEL = "点击获取文件";        
        private const string LINKED_MESSAGE_DIVIDER = ",";

        /// <summary>
        /// Stays null until DataSource is set or AddMessage runs. When a list is set through
        /// DataSource, that same list object is kept, so AddMessage appends to the caller's list.
        /// </summary>
        private List<ChatBoxMessage> dataSource = null;

#region Properties

        /// <summary>
        /// Compared for plain string equality with each message's SenderName: a match draws the
        /// sender line green, anything else blue. It is also copied into the SenderName of every
        /// message sent from this control.
        /// </summary>
        public string SelfName { get; set; }
        
        /// <summary>
        /// Rebuilt on every render with exactly one entry per message, in dataSource order. The
        /// position of an entry is the message index written into link text, so a link stays valid
        /// only until the next render.
        /// </summary>
        private List<ChatBoxLinkedMessage> LinkedMessage { get; set; }

        /// <summary>
        /// Assigning this property re-renders the viewer at once.
        /// </summary>
        public List<ChatBoxMessage> DataSource
        {
            get
            {
                return dataSource;
            }
            set
            {
                dataSource = value;
                RenderDataSource();
            }
        }

        public delegate void ChatBoxMessageEventDelegate( object sender , ChatBoxMessageEventArgs e );

        /// <summary>
        /// Backing delegate for MessageClick. It is raised only from the double-click handler, and
        /// only when at least one handler is attached.
        /// </summary>
        private event ChatBoxMessageEventDelegate messageClick;

        public event ChatBoxMessageEventDelegate MessageClick
        {
            add
            {
                messageClick += value;
            }
            remove
            {
                messageClick -= value;
            }
        }

        /// <summary>
        /// Handlers receive the outgoing message and may set Cancel to true. A cancelled message is
        /// not added to the list, and the compose box keeps its content.
        /// </summary>
        public delegate void ChatBoxSendMessageEventDelegate( object sender , ChatBoxSendMessageEventArgs e );

        private event ChatBoxSendMessageEventDelegate sendMessage;

        public event ChatBoxSendMessageEventDelegate SendMessage
        {
            add
            {
                sendMessage += value;
            }
            remove
            {
                sendMessage -= value;
            }
        }

        /// <summary>
        /// Holds the images decoded during the last render. The list is emptied at the start of
        /// every render.
        /// </summary>
        public List<Image> DataBoundImages { get; set; }

        /// <summary>
        /// True hides the compose pane by collapsing the splitter's second panel, leaving only the
        /// viewer.
        /// </summary>
        public bool ViewOnly
        {
            get
            {
                return scMain.Panel2Collapsed;
            }
            set
            {
                scMain.Panel2Collapsed = value;
            }
        }

#endregion
           

        public ChatBox()
        {
            InitializeComponent();

            // Adds a one-item menu strip to the compose panel for inserting pictures. It is added
            // after InitializeComponent, so it lands on top of the designer's controls.
            MenuStrip ms = new MenuStrip() { Cursor = Cursors.Default };
            ToolStripMenuItem tsmi = new ToolStripMenuItem( "插入图片(&I)" );
            tsmi.Click += new EventHandler( tsmiAddImage_Click );
            ms.Items.Add( tsmi );
            scMain.Panel2.Controls.Add( ms );
                        
            // Created here because RenderDataSource clears it without a null check.
            DataBoundImages = new List<Image>();
        }

        /// <summary>
        /// 添加消息到消息列表后刷新显示
        /// </summary>
        public void AddMessage( ChatBoxMessage message )
        {
            // Lets messages be added before any DataSource was assigned.
            if( dataSource == null )
            {
                dataSource = new List<ChatBoxMessage>();
            }
            dataSource.Add( message );
            RenderDataSource();
        }

        public void AppendTextToSendBox( string text )
        {
            rtbBottom.Text += text;
        }

        /// <summary>
        /// 本消息呈现处理：文字+图片
        /// </summary>        
        private void RenderDataSource()
        {
            rtbTop.Clear();

            DataBoundImages.Clear();

            // Players from the previous render are stopped before their links are discarded. Once
            // the list is replaced, nothing else holds a reference that could stop them.
            if( LinkedMessage != null )
            {
                foreach( ChatBoxLinkedMessage m in LinkedMessage )
                {
                    if( m.RunningPlayer != null ) m.RunningPlayer.Stop();
                }
            }
            LinkedMessage = new List<ChatBoxLinkedMessage>();

            //通过追加行法向rtb插入字符，解决滚动条位置
            foreach( ChatBoxMessage m in dataSource )
            {
                int hyperCounter = 0;
                bool isSelfMessage = m.SenderName == SelfName;
                int newLineStart;

                // Every message starts with a line break, so the viewer text always begins with an
                // empty line.
                rtbTop.AppendText( Environment.NewLine );

                //预留发送者信息
                newLineStart = rtbTop.TextLength;
                // StartPosition is the offset just after that break. Together with MessageLength,
                // it is what the double-click handler tests the caret against.
                ChatBoxLinkedMessage link = new ChatBoxLinkedMessage()
                {
                    RelativeMessage = m,
                    StartPosition = newLineStart
                };                
                LinkedMessage.Add( link );

                //显示发送者打断      
                string senderPrompt = string.Format( "{0} {1}:" , m.SenderName , m.SendTime.ToString( "hh:mm:ss" ) );
                rtbTop.AppendText( senderPrompt );
                rtbTop.Select( newLineStart , senderPrompt.Length );
                // Only the sender line is coloured; the selection is collapsed next so the body
                // text is not affected.
                rtbTop.SelectionColor = isSelfMessage ? Color.Green : Color.Blue;

                //分割连接超级文本与片断文本
                rtbTop.Select( rtbTop.TextLength == 0 ? 0 : rtbTop.TextLength - 1 , 0 );
                rtbTop.AppendText( Environment.NewLine );

                bool notFinished = true;
                string remainingText = m.Text;

                while( notFinished )
                {
                    // Tokens are looked for in ascending order, each one only in the text left
                    // after the previous token. For "a{0}b{1}c" with two entries, this appends
                    // "a", data 0, "b", data 1 and then "c". If "{1}" appeared before "{0}", it
                    // would already be cut away.
                    string hyperReplacer = "{" + ( hyperCounter++ ) + "}";
                    newLineStart = remainingText.IndexOf( hyperReplacer );
                    // The second condition keeps the index within HyperTextDatas. When there are
                    // fewer entries than tokens, the rest of the text, tokens included, is
                    // appended literally.
                    if( newLineStart >= 0 && hyperCounter <= m.HyperTextDatas.Count )
                    {
                        notFinished = true;
                        rtbTop.AppendText( remainingText.Substring( 0 , newLineStart ) );
                        remainingText = remainingText.Substring( newLineStart + hyperReplacer.Length );

                        // Placeholder "{n}" stands for HyperTextDatas[n]. The counter has already
                        // advanced, so this entry belongs to the token just found. A token with
                        // no entry ends the loop and stays as plain text.
                        ChatBoxMessageData data = m.HyperTextDatas[ hyperCounter - 1 ];
                        byte[] bytes = data.Data;

                        // Reading Data may call the delay-load delegate here. When no bytes are
                        // available, the token is consumed and nothing is shown in its place.
                        if( bytes == null ) continue;

                        switch( data.Type )
                        {
                            case ChatBoxMessageDataType.Image:
                                // The image is inserted by pasting it through the clipboard.
                                // ReadOnly is lifted only around the paste so that the viewer
                                // accepts it.
                                Clipboard.Clear();

                                Image img = Image.FromStream( new MemoryStream( bytes ) );
                                DataBoundImages.Add( img );
                                Clipboard.SetImage( img );

                                rtbTop.ReadOnly = false;
                                rtbTop.Paste();
                                rtbTop.ReadOnly = true;

                                Clipboard.Clear();
                                break;
                            case ChatBoxMessageDataType.Sound:
                                // LinkedMessage.IndexOf(link) is always the last position, since
                                // the link was added just above. HyperTextDatas.IndexOf finds the
                                // first entry that is reference-equal to data.
                                rtbTop.InsertLink( PLAY_SOUND_LABEL + LinkedMessage.IndexOf( link ) + LINKED_MESSAGE_DIVIDER + m.HyperTextDatas.IndexOf( data ) );
                                break;
                            case ChatBoxMessageDataType.File:
                                rtbTop.InsertLink( GET_FILE_LABEL + LinkedMessage.IndexOf( link ) + LINKED_MESSAGE_DIVIDER + m.HyperTextDatas.IndexOf( data ) );
                                break;
                            default:
                                break;
                        }
                    }
                    else
                    {
                        rtbTop.AppendText( remainingText );
                        notFinished = false;
                    }
                }

                // The span runs from the sender line to the end of the body and excludes the
                // trailing line break.
                link.MessageLength = rtbTop.TextLength - link.StartPosition;
                rtbTop.AppendText( Environment.NewLine );
            }
            rtbTop.ScrollToCaret();
        }

        /// <summary>
        /// The chosen file is loaded as an image and pasted at the compose box caret through the
        /// clipboard. If the user cancels, nothing changes.
        /// </summary>
        private void tsmiAddImage_Click( object sender , EventArgs e )
        {
            OpenFileDialog ofd = new OpenFileDialog()
            {
                Multiselect = false,
                Filter = "All Image Files|*.bmp;*.ico;*.gif;*.jpeg;*.jpg;*.png;*.tif;*.tiff" +          //* ALL
                              "|Windows Bitmap(*.bmp)|*.bmp" +                    //* BMP
                              "|Windows Icon(*.ico)|*.ico" +                      //* ICO
                              "|Graphics Interchange Format (*.gif)|*.gif" +    //* GIF
                              "|JPEG File Interchange Format (*.jpg)|*.jpg;*.jpeg" + //* JPEG
                              "|Portable Network Graphics (*.png)|*.png" +        //* PNG
                              "|Tag Image File Format (*.tif)|*.tif;*.tiff",       //* TIFF
                ValidateNames = true
            };
            DialogResult result = ofd.ShowDialog();
            if( result == DialogResult.OK )
            {
                Clipboard.Clear();
                Clipboard.SetImage( Image.FromFile( ofd.FileName ) );
                rtbBottom.Paste();
                Clipboard.Clear();
            }
        }

        /// <summary>
        /// Returns the Cancel flag as the handlers left it. With no handlers attached it returns
        /// false, so the message is kept.
        /// </summary>
        protected bool OnSendMessage( ChatBoxMessage message )
        {
            if( sendMessage != null )
            {
                ChatBoxSendMessageEventArgs e = new ChatBoxSendMessageEventArgs()
                {
                    Cancel = false ,
                    Message = message
                };
                sendMessage( this , e );
                return e.Cancel;
            }
            return false;
        }

        private void CopySelection()
        {
            // Copies the selection as RTF, so formatting and embedded pictures go along with the
            // text.
            Clipboard.SetData( DataFormats.Rtf , rtbBottom.SelectedRtf );
        }

        private void DeleteSelection()
        {
            // Replacing the selected RTF with an empty string removes the selection, pictures
            // included.
            rtbBottom.SelectedRtf = string.Empty;
        }

        #region Right-click menu (Edit)

        /// <summary>
        /// Menu items are enabled from the compose box state each time the menu opens. Paste is
        /// available if the clipboard holds RTF, text or a bitmap.
        /// </summary>
        private void cmsEditor_Opening( object sender , CancelEventArgs e )
        {
            this.tsmiUndo.Enabled = this.rtbBottom.CanUndo;
            this.tsmiRedo.Enabled = this.rtbBottom.CanRedo;
            this.tsmiPaste.Enabled =
                this.rtbBottom.CanPaste( DataFormats.GetFormat( "Rich Text Format" ) ) ||
                this.rtbBottom.CanPaste( DataFormats.GetFormat( "Text" ) )
                || this.rtbBottom.CanPaste( DataFormats.GetFormat( "Bitmap" ) )
                ;
        }

        private void tsmiRedo_Click( object sender , EventArgs e )
        {
            this.rtbBottom.Redo();
        }

        private void tsmiUndo_Click( object sender , EventArgs e )
        {
            this.rtbBottom.Undo();
        }

        private void tsmiSelectAll_Click( object sender , EventArgs e )
        {
            this.rtbBottom.SelectAll();
        }

        private void tsmiDelete_Click( object sender , EventArgs e )
        {
            this.DeleteSelection();
        }

        private void tsmiCopy_Click( object sender , EventArgs e )
        {
            this.CopySelection();
        }

        private void tsmiCut_Click( object sender , EventArgs e )
        {
            // Cut is copy followed by delete, so it goes through the same RTF clipboard path as
            // Copy.
            this.CopySelection();
            this.DeleteSelection();
        }

        private void tsmiPaste_Click( object sender , EventArgs e )
        {
            this.rtbBottom.Paste();
        }

        #endregion        
        
        private void btnSend_Click( object sender , EventArgs e )
        {
            //发送操作
            ChatBoxMessage message = new ChatBoxMessage()
            {
                SenderName = this.SelfName ,
                SendTime = DateTime.Now ,
                HyperTextDatas = new List<ChatBoxMessageData>()
            };

            //获取超级文本
            int badgeCounter = 0;
            System.Text.StringBuilder simpleTextBuilder = new System.Text.StringBuilder();
            // Walks the compose box one character at a time. An embedded picture becomes "{n}" with
            // its image in HyperTextDatas[n]. Text is copied as is, and any other selection type
            // is dropped. For example, "hi", a picture, then "yo" gives "hi{0}yo" with one image
            // entry.
            for( int i = 0 ; i < rtbBottom.TextLength ; i++ )
            {
                // Selecting one character at a time lets SelectionType tell an embedded object
                // from text.
                rtbBottom.Select( i , 1 );
                if( rtbBottom.SelectionType == RichTextBoxSelectionTypes.Object )
                {
                    Clipboard.Clear();
                    // Copying the single object and reading it back is how its image is obtained.
                    // An object that is not an image yields null and is dropped without a
                    // placeholder, so the counter stays dense.
                    rtbBottom.Copy();
                    Image img = Clipboard.GetImage();
                    Clipboard.Clear();
                    if( img == null ) continue;

                    simpleTextBuilder.Append( "{" + ( badgeCounter++ ) + "}" );

                    MemoryStream ms = new MemoryStream();
                    // Every picture is re-encoded as JPEG, whatever its source format. The decoded
                    // image is disposed once its bytes are captured.
                    img.Save( ms , ImageFormat.Jpeg );
                    img.Dispose();

                    message.HyperTextDatas.Add( new ChatBoxMessageData() { Data = ms.ToArray() , IsDataLoaded = true , Type = ChatBoxMessageDataType.Image } );
                }
                else if( rtbBottom.SelectionType == RichTextBoxSelectionTypes.Text )
                {
                    simpleTextBuilder.Append( rtbBottom.SelectedText );
                }
            }

            message.Text = simpleTextBuilder.ToString();

            //发送事件
            bool cancel = OnSendMessage( message );
            // A cancelled send leaves the compose box untouched so the user can edit and try
            // again.
            if( !cancel )
            {
                AddMessage( message );
                rtbBottom.Clear();
            }
        }
              
        /// <summary>
        /// Resolves link text back to its data and its LinkedMessage entry. The text must start
        /// with a known label and have more after it, and the divider must have at least one
        /// character before it. For example, "...2,0" parses to message 2, data 0. Anything that
        /// does not match returns null for both results.
        /// </summary>
        private ChatBoxMessageData MappingLinkedMessageData( string linkText , out ChatBoxLinkedMessage messageLink )
        {
            string[] queryWords = new string[]{
                PLAY_SOUND_LABEL ,
                GET_FILE_LABEL
            };

            foreach( var q in queryWords )
            {
                if( linkText.IndexOf( q ) == 0 && linkText.Length > q.Length )
                {
                    string linkedMessageQuery = linkText.Substring( q.Length );
                    int commaIndex = linkedMessageQuery.IndexOf( LINKED_MESSAGE_DIVIDER );
                    if( commaIndex > 0 )
                    {
                        bool success = true;
                        int linkedMessageIndex;
                        int linkedDataIndex;
                        success &= int.TryParse( linkedMessageQuery.Substring( 0 , commaIndex ) , out linkedMessageIndex );
                        success &= int.TryParse( linkedMessageQuery.Substring( commaIndex + 1 ) , out linkedDataIndex );
                        if( success )
                        {
                            messageLink = LinkedMessage[ linkedMessageIndex ];
                            return LinkedMessage[ linkedMessageIndex ].RelativeMessage.HyperTextDatas[ linkedDataIndex ];
                        }
                    }
                }
            }

            messageLink = null;
            return null;
        }

        /// <summary>
        /// Clicks on image entries do nothing. Sound links toggle: a click while a player is
        /// recorded stops it, and a click without one starts playback. File links offer a save
        /// dialog.
        /// </summary>
        private void rtbTop_LinkClicked( object sender , LinkClickedEventArgs e )
        {
            ChatBoxLinkedMessage messageLink;
            ChatBoxMessageData data = MappingLinkedMessageData( e.LinkText , out messageLink );
            if( data != null )
            {
                switch( data.Type )
                {
                    case ChatBoxMessageDataType.Image:
                        break;
                    case ChatBoxMessageDataType.Sound:
                        if( messageLink.RunningPlayer != null )
                        {
                            messageLink.RunningPlayer.Stop();
                            messageLink.RunningPlayer = null;
                        }
                        else
                        {
                            // Any failure to build or start the player is swallowed. No player is
                            // then recorded, so the next click tries again.
                            try
                            {
                                MemoryStream wav = new MemoryStream( data.Data );
                                SoundPlayer player = new SoundPlayer( wav );
                                player.Play();
                                messageLink.RunningPlayer = player;
                            }
                            catch( Exception )
                            {
                            }
                        }
                        break;
                    case ChatBoxMessageDataType.File:
                        SaveFileDialog sfd = new SaveFileDialog()
                        {
                            ValidateNames = true
                        };
                        // The stored file name, when present, is suggested in the save dialog.
                        if( data.FileName != null ) sfd.FileName = data.FileName;
                        DialogResult dr = sfd.ShowDialog();
                        if( dr == DialogResult.OK )
                        {
                            string path = sfd.FileName;

                            IOHelper.Paving( path );
                            // FileMode.Create overwrites an existing file at the chosen path.
                            using( FileStream fs = new FileStream( path , FileMode.Create ) )
                            {
                                fs.Write( data.Data , 0 , data.Data.Length );
                            }
                        }
                        break;
                }
            }
        }

        private void tsmiViewerSelectAll_Click( object sender , EventArgs e )
        {
            rtbTop.SelectAll();
        }

        private void tsmiViewerCopy_Click( object sender , EventArgs e )
        {
            rtbTop.Copy();
        }

        /// <summary>
        /// Acts only when the selection is an object. It walks the selection one character at a
        /// time and copies each back through the clipboard until an image is found. Only that first
        /// image is offered for saving; the loop stops whether or not the dialog is confirmed.
        /// </summary>
        private void tsmiViewerSaveImage_Click( object sender , EventArgs e )
        {           
            if( rtbTop.SelectionType == RichTextBoxSelectionTypes.Object )
            {
                int start = this.rtbTop.SelectionStart;
                int length = this.rtbTop.SelectionLength;
                for( int i = start ; i < start + length ; i++ )
                {
                    rtbTop.Select( i , 1 );
                    Clipboard.Clear();
                    rtbTop.Copy();
                    using( Image img = Clipboard.GetImage() )
                    {
                        Clipboard.Clear();
                        if( img != null )
                        {
                            SaveFileDialog sfd = new SaveFileDialog();
                            DialogResult dr = sfd.ShowDialog();
                            if( dr == DialogResult.OK )
                            {
                                img.Save( sfd.FileName );
                            }
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Finds the message whose recorded span contains the caret, which a double-click has just
        /// moved. At most one message is handled.
        /// </summary>
        private void rtbTop_MouseDoubleClick( object sender , MouseEventArgs e )
        {            
            if( LinkedMessage == null ) return;

            foreach( ChatBoxLinkedMessage m in LinkedMessage )
            {
                if( rtbTop.SelectionStart >= m.StartPosition && rtbTop.SelectionStart < m.StartPosition + m.MessageLength )
                {
                    if( messageClick != null )
                    {
                        string plainText = m.RelativeMessage.Text;
                        int badgeIndex = -1;
                        // Removes every "{...}" token to build the plain text, so "hi{0}yo"
                        // becomes "hiyo". A "{" with no later "}" stops the stripping and leaves
                        // the rest as it is.
                        do
                        {
                            badgeIndex = plainText.IndexOf( "{" );
                            if( badgeIndex >= 0 )
                            {
                                int endBadgeIndex = plainText.IndexOf( "}" , badgeIndex );
                                if( endBadgeIndex >= 0 )
                                {
                                    plainText = plainText.Substring( 0 , badgeIndex ) + plainText.Substring( endBadgeIndex + 1 );
                                }
                                else
                                {
                                    break;
                                }
                            }
                        }
                        while( badgeIndex >= 0 );

                        messageClick( this , new ChatBoxMessageEventArgs()
                        {
                            Message = m.RelativeMessage ,
                            PlainText = plainText
                        } );
                    }
                    break;
                }
            }           

        }
    }

    /// <summary>
    /// NotSet is what the ChatBoxMessageData constructor assigns; the render switch inserts nothing
    /// for it.
    /// </summary>
    public enum ChatBoxMessageDataType
    {
        Image ,
        Sound ,
        File ,
        NotSet
    }

    /// <summary>
    /// Holds one piece of attached data. Its bytes are either set directly or fetched on first read
    /// through Load when DelayLoad is true.
    /// </summary>
    public class ChatBoxMessageData
    {
        public bool DelayLoad { get; set; }

        public delegate byte[] ChatBoxMessageDataDelayLoadDelegate();

        public ChatBoxMessageDataDelayLoadDelegate Load { get; set; }

        public bool IsDataLoaded { get; set; }

        private byte[] data;
        public byte[] Data
        {
            get
            {
                // The loaded bytes are cached, so Load runs only once per non-null result. If Load
                // returns null, the next read calls it again, yet IsDataLoaded has already been
                // set to true.
                if( data == null && DelayLoad && this.Load != null )
                {                    
                    data = Load.Invoke();
                    IsDataLoaded = true;
                }
                return data;
            }
            set
            {
                data = value;
            }
        }

        public ChatBoxMessageDataType Type { get; set; }

        /// <summary>
        /// Used only as the suggested name in the file save dialog.
        /// </summary>
        public string FileName { get; set; }

        public ChatBoxMessageData()
        {
            Type = ChatBoxMessageDataType.NotSet;
        }
    }        
}
