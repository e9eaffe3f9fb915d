/*
 * Stores the file path, the root element name and the child element name that
 * Server.GetXmlNodeText uses to choose which text to read from the XML file.
 */
namespace DemoSever_1
{
    static class AboutXML
    {
        static string _XmlAddress;
        public static string XmlAddress
        {
            get { return _XmlAddress; }
            set { _XmlAddress = value; }
        }

        static string _XmlTopNode;
        public static string XmlTopNode
        {
            get { return _XmlTopNode; }
            set { _XmlTopNode = value; }
        }

        static string _XmlChangeNode;
        public static string XmlChangeNode
        {
            get { return _XmlChangeNode; }
            set { _XmlChangeNode = value; }
        }
    }
}
