/*
 * Serves one piece of XML text over TCP. A listener accepts connections on the server endpoint,
 * and for any request starting with "XML" it reads the text of a configured child element from
 * myXml.xml in the working directory. The reply is not sent over the accepted socket: Send opens a
 * new TCP connection to the client address and port that the UDP handler last stored. StartListen
 * calls SetXmlInfo before listening, so the lookup settings exist before any request arrives.
 */
using System;
using System.Text;
using System.Net.Sockets;
using System.Xml;

namespace DemoSever_1
{
    class Server
    {
        /// <summary>
        /// Holds the last text read; if no child matches, GetXmlNodeText returns whatever an
        /// earlier call left here.
        /// </summary>
        static string txt;
        static TcpListener lis;//服务器创建了TCP监听线程
        /// <summary>
        /// 保存XML数据的方法
        /// </summary>
        /// <param name="xmlAddr">xml地址</param>
        /// <param name="nodeName">xml节点名么</param>
        /// <param name="secName">xml个别名称</param>
        static void SetXmlInfo(string xmlAddr, string nodeName, string secName)
        {
            AboutXML.XmlAddress = xmlAddr;
            AboutXML.XmlTopNode = nodeName;
            AboutXML.XmlChangeNode = secName;
        }
        /// <summary>
        /// 得到Xml的数据的方法
        /// </summary>
        /// <returns></returns>
        static string GetXmlNodeText()
        {
            XmlDocument doc = new XmlDocument();
            doc.XmlResolver = null;
            doc.Load(AboutXML.XmlAddress);
            // The path is relative to the document node, so it matches only a root element with
            // this name; if nothing matches, nodeFind is null and the next line throws.
            XmlNode nodeFind = doc.SelectSingleNode(AboutXML.XmlTopNode);

            XmlNodeList nodeList = nodeFind.ChildNodes;

            foreach (XmlNode secNode in nodeList)//遍历所有子节点
            {
                // When several children share the name, the last one's text wins.
                if (secNode.Name == AboutXML.XmlChangeNode)
                {
                    txt = secNode.InnerText;
                }
            }
            return txt;
        }
        public static void StartListen()
        {
            SetXmlInfo(Environment.CurrentDirectory + "\\myXml.xml", "item", "SName");
            Listen();
        }
        static void Listen()
        {
            #region TCP
            try
            {
                lis = new TcpListener(AboutServer.ServerIPEndPoint);
                //创建IP对象和监听端口号
                lis.Start();
                while (true)
                {
                    Socket SocListen = lis.AcceptSocket();//服务端开始监听
                    #region 收到TCP通信请求之后的操作
                    byte[] buf = new byte[1024];
                    int bufLength = SocListen.Receive(buf);
                    string s = Encoding.UTF8.GetString(buf);
                    // Each accepted connection is read once, up to 1024 bytes; only the first
                    // three characters decide whether a reply is sent.
                    if (s.Substring(0, 3) == "XML")
                    {
                        Send(Server.GetXmlNodeText());//就是将数据库里面XML数据读到一个字符串中（方法里面实现）
                        Console.WriteLine("成功向客户端：" + (AboutClient.RemoteIP + ":" + AboutClient.RemotePort) + "发送了xml数据");
                    }
                    #endregion
                }
            }
            catch (Exception e)
            {
                // The try wraps the whole loop, so any exception ends listening for good.
                Console.WriteLine("TCP监听已停止：" + e.ToString());
            }
            #endregion
        }
        public static void Send(string txt)
        {
            try
            {
                TcpClient myTCPclient = new TcpClient(AboutClient.RemoteIP, AboutClient.RemotePort);
                //实例化远端主机客户端的IP和端口
                NetworkStream GivePeiNetStream = myTCPclient.GetStream();
                //取得用来与客户端通讯的流。

                byte[] GivePeiInBytes = Encoding.UTF8.GetBytes(txt);      //字符串存储在Byte中        
                // Any exception from connecting or writing is caught and dropped, so the caller
                // gets no sign of failure.
                GivePeiNetStream.Write(GivePeiInBytes, 0, GivePeiInBytes.Length);

                GivePeiNetStream.Close();
                myTCPclient.Close();
            }
            catch (Exception)
            {
            }
        }

    }
}
