/*
 * Provides a news publishing window: a tree on the left lists saved items under an all-items root,
 * then by year and month, and the editor control on the right shows and edits one item. The
 * catalog list is the in-memory copy behind the tree. Load fills it from the business layer.
 * Saving or deleting an item changes the store first and then the catalog and tree to match.
 * Clicking a leaf loads the full item into the editor. The static OperateId set by
 * GetStaticInstance is stamped onto every saved record.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Model;

namespace ReworkManage
{
    public partial class FrmPublishNews : Form
    {
        /// <summary>
        /// Static, so it is shared by every instance and overwritten on each GetStaticInstance
        /// call, even when the existing form is reused.
        /// </summary>
        static int OperateId = 0;
        private enum TimeIntervalEnum
        {
            Year,
            Month
        }
        private static FrmPublishNews instance = null;
        /// <summary>
        /// One entry per saved item (id, title, publish date); the tree is always rebuilt from this
        /// list.
        /// </summary>
        private List<PublishNewsShot> catalog = null;

        public FrmPublishNews()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Reuses the single open form, and creates a new one only when none exists yet or the
        /// previous one was closed and disposed.
        /// </summary>
        public static FrmPublishNews GetStaticInstance(int operateId)
        {
            OperateId = operateId;
            if (instance == null || instance.IsDisposed)
            {
                instance = new FrmPublishNews();
            }
            return instance;
        }

        private BLL.PublishNewsManage bll = new BLL.PublishNewsManage();

        private void FrmPublishNews_Load(object sender, EventArgs e)
        {
            pubNews.ValidateOnSave = true;
            List<string> types = bll.SelectPublishNewsType();
            // Types and tree are only bound when data exists; GetTimeGroup indexes element [0] of
            // the catalog, so binding an empty catalog would throw.
            if (types.Count > 0)
            {
                pubNews.NewsTypes = types;
            }
            catalog = bll.SelectPublishNewsShot();
            if (catalog.Count > 0)
            {
                BindTreeView();
            }
        }

        private void pubNews_SaveNews(object arg1, SaveNewsEventArges arg2)
        {
            try
            {
                NewsMessage news = arg2.News;
                // Save writes a newly assigned Id back into news, so the lookup below finds the
                // existing entry on update and creates one for a new item.
                Save(news);
                PublishNewsShot ps = catalog.Where(x => x.Id == news.Id).FirstOrDefault();
                if (ps == null)
                {
                    ps = new PublishNewsShot();
                    catalog.Add(ps);
                }
                ps.Id = news.Id;
                ps.Title = news.NewsTitle;
                // Matches the publish date Save stamped, so an edited item moves under the current
                // year and month when the tree is rebuilt.
                ps.PublicNewsDate = DateTime.Now;
                BindTreeView();

            }
            catch (Exception)
            {
                throw;
            }
        }



        private void tvNews_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                // Selects the right-clicked node so the delete menu, which reads SelectedNode,
                // acts on the node the user clicked.
                tvNews.SelectedNode = e.Node;
            }
            // Only leaves are childless, because RemoveNode prunes emptied group nodes, so a
            // leaf's Tag is always a PublishNewsShot.
            if (e.Node.Nodes.Count == 0)
            {
                PublishNewsShot node = (PublishNewsShot)e.Node.Tag;
                ShowNews(node.Id);
            }
        }

        private void pubNews_ValidateNews(object arg1, PublishNewsValdateEventArgs arg2)
        {
            if (!arg2.IsValidated)
            {
                MessageBox.Show(arg2.Message);
            }
        }

        private TreeNode GenerateTimeAxisRoot(TimeIntervalGroup data)
        {
            TreeNode root = ErgodicTimeIntervalGroupToTreeNode(data, null);
            root.Expand();
            return root;
        }

        /// <summary>
        /// Builds the node for one group and attaches it under root when given. It then recurses
        /// into child groups. Leaf item nodes are added only for groups without children (months),
        /// so year nodes hold just month nodes. The Tag of a group node is its item list.
        /// </summary>
        private TreeNode ErgodicTimeIntervalGroupToTreeNode(TimeIntervalGroup group, TreeNode root)
        {
            TreeNode node = new TreeNode(group.TimeInterval.DisplayText);
            node.Tag = group.Data;
            if (root != null)
            {
                root.Nodes.Add(node);
            }
            if (group.Child != null)
            {
                foreach (TimeIntervalGroup g in group.Child)
                {
                    ErgodicTimeIntervalGroupToTreeNode(g, node);
                }
            }
            else
            {
                if (group.Data != null)
                {
                    List<PublishNewsShot> list = (List<PublishNewsShot>)group.Data;
                    foreach (var l in list)
                    {
                        TreeNode leaf = new TreeNode();
                        leaf.Tag = l;
                        leaf.Text = l.Title;
                        node.Nodes.Add(leaf);
                        leaf.ContextMenuStrip = cmsDelete;
                    }
                }
            }
            return node;
        }

        private TimeIntervalGroup GetTimeGroup()
        {
            // Groups by year, then regroups the year's items by month. For example, two items in
            // one year but different months and one item in another year give two year groups, the
            // first with two month groups.
            var g = catalog.GroupBy(qYear => qYear.PublicNewsDate.Year).Select(gYear => new TimeIntervalGroup()
            {
                TimeInterval = GetTimeInterval(gYear.ToList()[0].PublicNewsDate, TimeIntervalEnum.Year, gYear.ToList()[0].PublicNewsDate.Year + "年"),
                Data = gYear.ToList(),
                Child = catalog.Where(qMonth => qMonth.PublicNewsDate.Year == gYear.ToList()[0].PublicNewsDate.Year).GroupBy(qMonth => qMonth.PublicNewsDate.Month).Select(gMonth => new TimeIntervalGroup()
                {
                    TimeInterval = GetTimeInterval(gMonth.ToList()[0].PublicNewsDate, TimeIntervalEnum.Month, gMonth.ToList()[0].PublicNewsDate.Month + "月"),
                    Data = gMonth.ToList(),
                    Child = null
                }).ToList()
            });
            TimeIntervalGroup root = new TimeIntervalGroup();
            root.TimeInterval = new TimeInterval();
            root.TimeInterval.DisplayText = "全部";
            // Root From takes the latest publish date and To the earliest, from the descending and
            // ascending sorts.
            root.TimeInterval.From = catalog.OrderByDescending(q => q.PublicNewsDate).Select(q => q.PublicNewsDate).ToList()[0];
            root.TimeInterval.To = catalog.OrderBy(q => q.PublicNewsDate).Select(q => q.PublicNewsDate).ToList()[0];
            root.Data = catalog;
            root.Child = g.ToList();
            return root;
        }
        /// <summary>
        /// From is the first item's actual date, not the start of the period, and To is exactly one
        /// year or one month later.
        /// </summary>
        private TimeInterval GetTimeInterval(DateTime from, TimeIntervalEnum tie, string displayText)
        {
            TimeInterval interval = new TimeInterval();
            interval.From = from;
            if (tie == TimeIntervalEnum.Year)
            {
                interval.To = from.AddYears(1);
            }
            if (tie == TimeIntervalEnum.Month)
            {
                interval.To = from.AddMonths(1);
            }
            interval.DisplayText = displayText;
            return interval;
        }

        /// <summary>
        /// 绑定树
        /// </summary>
        private void BindTreeView()
        {
            tvNews.Nodes.Clear();
            // Rebuilds the whole tree from catalog. Callers must ensure catalog is non-empty.
            tvNews.Nodes.Add(GenerateTimeAxisRoot(GetTimeGroup()));
            tvNews.ExpandAll();
        }

        /// <summary>
        /// 显示资讯
        /// </summary>
        private void ShowNews(int Id)
        {
            PublishNews publishNews = bll.SelectPublishNewsById(Id);
            NewsMessage news = new NewsMessage();
            news.NewsType = publishNews.Type;
            news.NewsTitle = publishNews.Title;
            news.NewsContent = publishNews.Conent;
            news.Id = publishNews.Id;
            // Images stays unset when the item has no hypertext data.
            if (publishNews.HyperTextData != null)
            {
                news.Images = new List<byte[]>();
                foreach (var d in publishNews.HyperTextData)
                {
                    news.Images.Add(d.Data);
                }
            }
            pubNews.DataSource = news;

        }
        /// <summary>
        /// 转换成数据结构，保存
        /// </summary>
        private void Save(NewsMessage news)
        {
            PublishNews pn = new PublishNews();
            pn.Id = news.Id;
            pn.Type = news.NewsType;
            pn.Title = news.NewsTitle;
            pn.Conent = news.NewsContent;
            pn.OperateId = OperateId;
            pn.PublicNewsDate = DateTime.Now;
            if (news.Images != null)
            {
                List<PublishNewsHyperTextData> image = new List<PublishNewsHyperTextData>();
                int i = 0;
                foreach (var item in news.Images)
                {
                    image.Add(new PublishNewsHyperTextData()
                    {
                        Data = item,
                        Placeholder = string.Format("{{{0}}}", i++)
                    });
                }
                pn.HyperTextData = image;
            }
            int result = 0;
            // Id 0 marks an item not yet stored. Add returns the new Id, which also serves as the
            // success result.
            if (pn.Id == 0)
            {
                result = news.Id = bll.Add(pn);
            }
            else
            {
                result = bll.Update(pn);
            }
            // Both Add and Update report success as a positive result.
            MessageBox.Show(result > 0 ? "保存成功" : "保存失败");
        }

        private void tsmiDelete_Click(object sender, EventArgs e)
        {
            if (tvNews.SelectedNode != null && MessageBox.Show("您确定要删除吗？", "删除提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
            {
                PublishNewsShot node = (PublishNewsShot)tvNews.SelectedNode.Tag;
                int result = bll.Delete(node.Id);
                if (result > 0)
                {
                    catalog.Remove(node);
                    // Clears the editor only if it is showing the item just deleted.
                    if (pubNews.DataSource != null && pubNews.DataSource.Id == node.Id)
                    {
                        pubNews.Clear();
                    }
                    // Keeps the parent before removing the leaf, so that empty ancestors can then
                    // be pruned.
                    TreeNode root = tvNews.SelectedNode.Parent;
                    tvNews.SelectedNode.Parent.Nodes.Remove(tvNews.SelectedNode);
                    RemoveNode(root);
                }
            }
        }


        /// <summary>
        /// Walks upward from node and removes each group left without children. A childless top
        /// node is removed from the tree itself. The walk stops at the first ancestor that still
        /// has children.
        /// </summary>
        private void RemoveNode(TreeNode node)
        {
            if (node == null)
            {
                return;
            }
            if (node.Nodes.Count == 0)
            {
                if (node.Parent == null)
                {
                    tvNews.Nodes.Remove(node);
                }
                else
                {
                    TreeNode p = node.Parent;
                    p.Nodes.Remove(node);
                    RemoveNode(p);
                }
            }
        }
    }
}
