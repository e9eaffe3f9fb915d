using System.IO;
using System.Xml;

namespace DentalLibrary.xmlfile
{
    /// <summary>
    /// 本机设置文件 (set.xml)：reads values by group and node name, wherever the group stands in
    /// the file (&lt;SendPrint&gt;&lt;DeliverNo&gt;3&lt;/DeliverNo&gt;&lt;/SendPrint&gt;).
    /// </summary>
    public class SaveXmlFile
    {
        private string xmlFilePath;

        public SaveXmlFile()
        {
        }

        public SaveXmlFile(string path)
        {
            xmlFilePath = path;
        }

        /// <summary>
        /// 设置文件路径
        /// </summary>
        public string setxmlfilepath
        {
            set { xmlFilePath = value; }
        }

        /// <summary>
        /// 文件路径, or null when the file is not there.
        /// </summary>
        public string getxmlfilepath
        {
            get { return xmlFilePath != null && File.Exists(xmlFilePath) ? xmlFilePath : null; }
        }

        /// <summary>
        /// The text of the first node named nodeName inside an element named groupName; "" when
        /// there is none.
        /// </summary>
        public string ReadXmlNodeValue(string groupName, string nodeName)
        {
            foreach (XmlElement group in load().GetElementsByTagName(groupName))
            {
                XmlElement node = group[nodeName];
                if (node != null)
                {
                    return node.InnerText;
                }
            }
            return "";
        }

        /// <summary>
        /// Whether an element named nodeName stands anywhere in the file.
        /// </summary>
        public bool IsExistsXmlNode(string nodeName)
        {
            return load().GetElementsByTagName(nodeName).Count > 0;
        }

        private XmlDocument load()
        {
            XmlDocument doc = new XmlDocument();
            doc.Load(xmlFilePath);
            return doc;
        }
    }
}
