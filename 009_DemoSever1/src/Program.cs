/*
 * Entry point: probes the local subnet for an existing server on port 8833, and starts the UDP
 * broadcast listener and the TCP request listener on their own threads only when no probe
 * connected.
 */
using System;
using System.Threading;

namespace DemoSever_1
{
    class Program
    {
        /// <summary>
        /// 开启监听客户端UDP广播的线程
        /// </summary>
        public static void RunUDPListen()
        {
            Thread thread = new Thread(UDP.StartListenClient);
            thread.Start();
        }
        /// <summary>
        /// 开启TCP监听的线程
        /// </summary>
        public static void RunTCPListen()
        {
            Thread thread = new Thread(Server.StartListen);
            thread.Start();
        }
        static void Main(string[] args)
        {
            AboutClient.RemoteIP = "";
            UDP.RunJudgeServer();
            if (!AboutServer.isServerOpen)
            {
                Console.WriteLine("可以开启服务器！");
                RunUDPListen();
                RunTCPListen();
            }
            else
            {
                Console.WriteLine("服务器已开启过了！");
            }
            // Blocks until a line is entered, keeping the console open while the listener threads
            // run.
            Console.ReadLine();
        }
    }
}
