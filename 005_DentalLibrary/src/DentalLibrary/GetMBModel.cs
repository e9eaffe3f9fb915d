using System.Drawing;

namespace DentalLibrary
{
    /// <summary>
    /// 打印模板：which template (tb_mb.mbid) to draw and on which Graphics.
    /// </summary>
    public class GetMBModel
    {
        private int mbid;
        private Graphics graphics;

        public int Mbid
        {
            get { return mbid; }
            set { mbid = value; }
        }

        public Graphics gpi
        {
            get { return graphics; }
            set { graphics = value; }
        }
    }
}
