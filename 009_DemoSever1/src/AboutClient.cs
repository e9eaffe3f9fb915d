/*
 * Holds the address and port of the client that last sent a valid broadcast; UDP fills them and
 * Server.Send connects back to them.
 */
namespace DemoSever_1
{
    /// <summary>
    /// 客户端的相关信息
    /// </summary>
    static class AboutClient
    {
        static string _RemoteIP;//远程客户端的ip
        public static string RemoteIP
        {
            get { return _RemoteIP; }
            set { _RemoteIP = value; }
        }

        static int _RemotePort;//远程客户端的端口号
        public static int RemotePort
        {
            get { return _RemotePort; }
            set { _RemotePort = value; }
        }
     
    }
}
