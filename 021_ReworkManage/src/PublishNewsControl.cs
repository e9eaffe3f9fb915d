/*
 * Edits one news item (type, title, body and attached images) and hands it to SaveNews when Save
 * is clicked. Setting DataSource fills the fields and rebuilds both the image strip and the images
 * list, which stay in step because each addImage call appends to both. Inserting an image writes a
 * {n} marker at the caret, where n is the image's index in images. When ValidateOnSave is set, a
 * built-in check of type and title runs first and ValidateNews handlers may overturn it. The
 * fields are then copied into the current NewsMessage, or into a new one if none is set.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace ReworkManage
{
    /// <summary>
    /// 资讯编辑：类型、标题、正文和插入的图片；正文中以{n}标记第n张图片的位置
    /// </summary>
    public partial class PublishNewsControl : UserControl
    {
        private NewsMessage news = null;
        /// <summary>
        /// Image bytes in insertion order; position n matches the {n} marker in the body and the
        /// nth picture in flpImages.
        /// </summary>
        private List<byte[]> images = new List<byte[]>();

        public event Action<object, PublishNewsValdateEventArgs> ValidateNews;
        public event Action<object, SaveNewsEventArges> SaveNews;

        public PublishNewsControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// 保存前是否校验类型和标题
        /// </summary>
        [DefaultValue(false)]
        public bool ValidateOnSave { get; set; }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<string> NewsTypes
        {
            // Returns each combo item's ToString, so edits to the returned list do not change the
            // combo box.
            get
            {
                List<string> types = new List<string>();
                foreach (object item in cboType.Items)
                    types.Add(item.ToString());
                return types;
            }
            set
            {
                cboType.Items.Clear();
                if (value != null)
                    cboType.Items.AddRange(value.ToArray());
            }
        }

        /// <summary>
        /// 正在编辑的资讯；保存时同一对象带着编辑后的内容交给SaveNews
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public NewsMessage DataSource
        {
            get { return news; }
            set
            {
                news = value;
                cboType.Text = value == null ? string.Empty : value.NewsType;
                txtTitle.Text = value == null ? string.Empty : value.NewsTitle;
                rtbContent.Text = value == null ? string.Empty : value.NewsContent;
                // A fresh list is built rather than reusing value.Images, so images inserted later
                // do not grow the caller's list.
                images = new List<byte[]>();
                flpImages.Controls.Clear();
                if (value != null && value.Images != null)
                {
                    foreach (byte[] data in value.Images)
                        addImage(data);
                }
            }
        }

        public void Clear()
        {
            DataSource = null;
        }

        private void addImage(byte[] data)
        {
            images.Add(data);
            PictureBox pb = new PictureBox();
            pb.Size = new Size(64, 64);
            pb.SizeMode = PictureBoxSizeMode.Zoom;
            pb.BorderStyle = BorderStyle.FixedSingle;
            try
            {
                pb.Image = Image.FromStream(new MemoryStream(data));
            }
            catch (ArgumentException)
            {
                // 无法识别的图片数据只占位，不影响保存
            }
            flpImages.Controls.Add(pb);
        }

        private void btnInsertImage_Click(object sender, EventArgs e)
        {
            using (OpenFileDialog dialog = new OpenFileDialog())
            {
                dialog.Filter = "图片文件|*.jpg;*.jpeg;*.png;*.bmp;*.gif|所有文件|*.*";
                if (dialog.ShowDialog() != DialogResult.OK)
                    return;
                // The marker is taken before addImage appends: with two images held, it inserts
                // {2} and the new image becomes images[2]. It replaces any selected text.
                rtbContent.SelectedText = "{" + images.Count + "}";
                addImage(File.ReadAllBytes(dialog.FileName));
            }
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            if (ValidateOnSave)
            {
                PublishNewsValdateEventArgs args = new PublishNewsValdateEventArgs() { IsValidated = true };
                // Type is checked before title, so only the first missing field's message is
                // reported.
                if (cboType.Text.Trim() == string.Empty)
                {
                    args.IsValidated = false;
                    args.Message = "请选择或输入资讯类型";
                }
                else if (txtTitle.Text.Trim() == string.Empty)
                {
                    args.IsValidated = false;
                    args.Message = "标题不能为空";
                }
                // Handlers see the built-in result and may set IsValidated either way; only its
                // value afterwards decides whether saving goes on.
                if (ValidateNews != null)
                    ValidateNews(this, args);
                if (!args.IsValidated)
                    return;
            }
            // An existing DataSource object is updated in place, so the caller's NewsMessage
            // carries the edits and keeps its Id.
            if (news == null)
                news = new NewsMessage();
            news.NewsType = cboType.Text.Trim();
            news.NewsTitle = txtTitle.Text.Trim();
            news.NewsContent = rtbContent.Text;
            // Copied so that images inserted after this save do not change the saved item's list.
            news.Images = new List<byte[]>(images);
            if (SaveNews != null)
                SaveNews(this, new SaveNewsEventArges() { News = news });
        }
    }
}
