using System.IO;
using System.Xml;

namespace DentalLibrary.current
{
    /// <summary>
    /// 配置文件读写：a small XML file of sections holding keyed values,
    /// &lt;config&gt;&lt;Section&gt;&lt;key&gt;value&lt;/key&gt;&lt;/Section&gt;&lt;/config&gt;. A relative file name is taken
    /// from the program's folder.
    /// </summary>
    public class ConfigXml
    {
        private string fileName;

        public ConfigXml(string file)
        {
            fileName = Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, file);
        }

        /// <summary>
        /// 读取配置项。Throws FileNotFoundException when the file is missing and returns "" when
        /// the section or key is not in it.
        /// </summary>
        public string getXmlElement(string section, string key)
        {
            XmlDocument doc = new XmlDocument();
            doc.Load(fileName);
            XmlElement element = findElement(doc, section, key);
            return element == null ? "" : element.InnerText;
        }

        /// <summary>
        /// 保存配置项。The file, section and key are created when missing.
        /// </summary>
        public void saveXmlElement(string section, string key, string value)
        {
            XmlDocument doc = loadOrCreate();
            getOrAddElement(doc, section, key).InnerText = value;
            doc.Save(fileName);
        }

        /// <summary>
        /// 检查配置项是否存在：writes defaultValue only where the key is missing; an existing
        /// value is kept.
        /// </summary>
        public void checkExist(string section, string key, string defaultValue)
        {
            XmlDocument doc = loadOrCreate();
            if (findElement(doc, section, key) == null)
            {
                getOrAddElement(doc, section, key).InnerText = defaultValue;
                doc.Save(fileName);
            }
        }

        private XmlDocument loadOrCreate()
        {
            XmlDocument doc = new XmlDocument();
            if (File.Exists(fileName))
            {
                doc.Load(fileName);
            }
            else
            {
                doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", null));
                doc.AppendChild(doc.CreateElement("config"));
            }
            return doc;
        }

        private static XmlElement findElement(XmlDocument doc, string section, string key)
        {
            XmlElement sectionElement = doc.DocumentElement == null ? null : doc.DocumentElement[section];
            return sectionElement == null ? null : sectionElement[key];
        }

        private static XmlElement getOrAddElement(XmlDocument doc, string section, string key)
        {
            XmlElement sectionElement = doc.DocumentElement[section];
            if (sectionElement == null)
            {
                sectionElement = (XmlElement)doc.DocumentElement.AppendChild(doc.CreateElement(section));
            }
            XmlElement keyElement = sectionElement[key];
            if (keyElement == null)
            {
                keyElement = (XmlElement)sectionElement.AppendChild(doc.CreateElement(key));
            }
            return keyElement;
        }
    }
}
