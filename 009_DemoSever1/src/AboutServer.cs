/*
 * Shared static settings of this server: the endpoint the TCP listener binds to, plus the port and
 * host address that are sent back to clients and used by the startup probe.
 */
namespace DemoSever_1
{
   /// <summary>
   /// 服务端的信息   VS框架
   /// </summary>
    static class AboutServer
    {
        static System.Net.IPEndPoint _ServerIPEndPoint;
        public static System.Net.IPEndPoint ServerIPEndPoint
        {
            get { return _ServerIPEndPoint; }
            set { _ServerIPEndPoint = value; }
        }
        static int _ServerPort;
        public static int ServerPort
        {
            get { return _ServerPort; }
            set { _ServerPort = value; }
        }

        static string _HostIP;
        public static string HostIP
        {
            get { return _HostIP; }
            set { _HostIP = value; }
        }

        /// <summary>
        /// Set true by UDP.DoTcpClient when any probe connects; Main then skips starting both
        /// listeners.
        /// </summary>
        static bool _isServerOpen;
        public static bool isServerOpen
        {
            get { return _isServerOpen; }
            set { _isServerOpen = value; }
        }
        static bool _isOpenTcp;
        public static bool isOpenTcp
        {
            get { return _isOpenTcp; }
            set { _isOpenTcp = value; }
        }
    }
}
