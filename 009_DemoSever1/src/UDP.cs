/*
 * Handles two network jobs. At startup it tries a TCP connection on port 8833 to every address
 * that shares the host's first three octets, to see whether a server already runs. Afterwards it
 * listens on UDP port 9999 for client broadcasts. A broadcast of the form server:ip:port records
 * the client in AboutClient and triggers a reply through Server.Send that carries this host's
 * address and port. ListenClient hands each datagram to DoUdpClient through the shared static data
 * field.
 */
using System;
using System.Linq;
using System.Text;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace DemoSever_1
{
    class UDP
    {
        #region 判断服务器是否接在网上===>成功则服务器开启
        public static void RunJudgeServer()
        {
            JudgeServer(8833);
        }
        /// <summary>
        /// 尝试连接网络上的所有主机的TCP通信
        /// </summary>
        /// <param name="ServerTcpPort"></param>
        static void JudgeServer(int ServerTcpPort)
        {
            AboutServer.ServerPort = ServerTcpPort;//给服务端的静态字段赋端口号
            IPAddress MyHostIP;//本机IP地址存储处
            #region 取得本机的IP
            string HostName = Dns.GetHostName();
            // The first DNS address is taken as this host's; it serves both as the listener
            // endpoint and as the prefix for the scan.
            IPHostEntry hostEntry = Dns.GetHostByName(HostName);
            MyHostIP = hostEntry.AddressList[0];
            AboutServer.HostIP = MyHostIP.ToString();//放进服务端的静态字段中
            //创建本机的IPEndPoint对象。
            AboutServer.ServerIPEndPoint = new System.Net.IPEndPoint(MyHostIP, ServerTcpPort);
            #endregion


            for (int i = 0; i <= 255; i++)
            {
                #region 建立一个类似224.0.0.的网段，用于后面的构造
                // Drops the last octet, so for an address a.b.c.d the loop tries a.b.c.0 through
                // a.b.c.255.
                int intPos = MyHostIP.ToString().LastIndexOf('.');
                string strAddress = MyHostIP.ToString().Substring(0, intPos);
                string MyHostIDHead = strAddress + ".";
                #endregion

                string ThisTryIP = MyHostIDHead + i.ToString();
                #region TCP连接尝试线程
                System.Threading.Thread thread = new System.Threading.Thread(DoTcpClient); 
                thread.Start(ThisTryIP);//开启线程
                // Waits at most 10 ms per attempt; slower attempts keep running on their own
                // threads while the loop moves on.
                thread.Join(10);
                if (i == 255)
                {
                    thread.Abort();
                }
                #endregion
            }
        }
        static int contTcpConnect = 0;//尝试连接次数
        /// <summary>
        /// 尝试TCP连接的方法，判断是否存在可连接的服务端
        /// </summary>
        /// <param name="ip"></param>
        static void DoTcpClient(object ip)
        {
            try
            {
                Console.WriteLine("正在尝试连接：" + ip.ToString() + ":" + AboutServer.ServerPort);
                TcpClient tcpClient = new TcpClient(ip.ToString(), AboutServer.ServerPort);
                // After the increment the count is at least 1, so any one successful connection
                // sets the flag; failed connections throw and are ignored.
                contTcpConnect++;//记录连接次数是否虚拟开启了多个TCP，如果接入了网络那么只要是一个线程那么就会成功连接
                if (contTcpConnect >= 1)//只有一开始开启服务端那么就会建立一次TCP连接
                {
                    AboutServer.isServerOpen = true;
                }
            }
            catch (Exception)
            {
            }
        }
        #endregion
        #region 开启监听到的UDP广播的线程
        /// <summary>
        /// 这是开启监听到的UDP广播的线程
        /// </summary>
        public static void StartListenClient()
        {
            while (true)
            {
                Thread.Sleep(10);
                ListenClient();
            }
        }
        /// <summary>
        /// 监听线程实现的方法
        /// </summary>
        static void ListenClient()
        {
            // A new socket is bound to port 9999 on each pass and closed in finally, so each bind
            // takes one datagram.
            UdpClient udpClient = new UdpClient(9999);
            IPEndPoint udpEndpoint = null;
            try
            {
                // Receive blocks until a datagram arrives; its bytes go to the static data field
                // that DoUdpClient reads on a new thread.
                Console.WriteLine("正在监听是否有客户端广播");
                //如果收到数据则执行语句
                data = udpClient.Receive(ref udpEndpoint);
                //开启线程执行语句
                System.Threading.Thread thread = new Thread(DoUdpClient);
                thread.Start();
            }
            catch (Exception e)
            {
                Console.WriteLine(e.ToString());
            }
            finally
            {
                udpClient.Close();
            }
        }
        static byte[] data;//接受客户端UDP广播的数据都会存储在这个数据类型中
        private static void DoUdpClient()
        {
            int DataLength = data.Length;
            string ReceiveStr = Encoding.UTF8.GetString(data, 0, data.Length);//收到的数据转换成字符串之后会以客户端发过来的数据为准
            #region 如果收到的字符串是以server起头的消息那么就会执行以下语句
            if (ReceiveStr.StartsWith("server", StringComparison.Ordinal))
            {
                Console.WriteLine("客户端发来信息：" + ReceiveStr);
                #region 取得消息并且存入静态类中
                /*
                 * 下面三句代码的目的就是根据客户端发过来的消息（那个ip的名字是什么），把消息拆分并且存放到客户端静态类的两个字段中，一个ip,一个port
                 */
                char[] sep = new char[] { ':' };//分离的标识符
                // For example, server:h:5000 splits into server, h and 5000, giving RemoteIP h and
                // RemotePort 5000; any parts after the third are ignored.
                string[] results = ReceiveStr.Split(sep);
                // Fewer than three parts, or a port that is not a number, ends handling without
                // changing AboutClient or replying.
                if (results.Length < 3)
                {
                    return;
                }
                string ClientIP = results[1];
                int ClientPort;
                if (!int.TryParse(results[2], out ClientPort))//因为拆分的string类型的，所以就变成string的 
                {
                    return;
                }
                AboutClient.RemoteIP = ClientIP;//把发消息请求连接的客户端的IP放在静态类中
                AboutClient.RemotePort = ClientPort;//把发消息请求连接的客户端的PORT放在静态类中
                #endregion
                // The reply ip:<host>:<port> goes to the address just stored, telling the client
                // where the TCP listener is.
                Console.WriteLine("客户端：" + AboutClient.RemoteIP + ":" + AboutClient.RemotePort + "请求连接");
                //向客户端发送回复。
                Server.Send("ip:"+AboutServer.HostIP+":"+AboutServer.ServerPort);
                Console.WriteLine("已经成功向客户端发送我的IP和端口："+AboutServer.HostIP+":"+AboutServer.ServerPort);
            }
            #endregion
        }
        #endregion
        
    }
}
