/*
 * Runs the server executable under mono and plays its client. The test listens on TCP and sends
 * the UDP probe carrying that listener's address and port. It expects the server to connect back
 * with its own address and port 8833. It then sends XML to 8833 and reads the answer on a fresh
 * connection back to the listener. A second start must reach its other awaited line and exit.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using Xunit;

// Runs only inside 009_DemoSever1/run-isolated.sh (run-tests.sh puts it there): a network namespace whose loopback
// carries the host's address, so the server's probe and replies stay on this machine.
public class DiscoveryTests
{
    static readonly string Exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DemoSever_1.exe");

    static Process Start(string awaited)
    {
        var p = Process.Start(new ProcessStartInfo("mono", Exe)
        {
            WorkingDirectory = Path.GetDirectoryName(Exe), UseShellExecute = false,
            RedirectStandardOutput = true, RedirectStandardInput = true
        });
        string line;
        // Reads output until a line contains awaited. A null line means the process ended first,
        // and Assert.NotNull then fails.
        while ((line = p.StandardOutput.ReadLine()) != null && !line.Contains(awaited)) { }
        Assert.NotNull(line);
        return p;
    }

    static string Receive(TcpListener listener)
    {
        var accept = listener.AcceptTcpClientAsync();
        // Allows ten seconds for the server to connect back.
        Assert.True(accept.Wait(10000));
        using (var client = accept.Result)
        using (var reader = new StreamReader(client.GetStream(), Encoding.UTF8))
            return reader.ReadToEnd();
    }

    [Fact]
    public void AnswersAClientsBroadcastAndItsXmlRequestAndASecondStartFindsItRunning()
    {
        IPAddress host = Dns.GetHostByName(Dns.GetHostName()).AddressList[0];
        // Port 0 lets the system pick a free port, which is read back from LocalEndpoint.
        var listener = new TcpListener(host, 0);
        listener.Start();
        int port = ((IPEndPoint)listener.LocalEndpoint).Port;
        Process server = Start("可以开启服务器！");
        try
        {
            var accept = listener.AcceptTcpClientAsync();
            using (var udp = new UdpClient())
                for (int i = 0; i < 50 && !accept.Wait(200); i++)
                {
                    byte[] hello = Encoding.UTF8.GetBytes("server:" + host + ":" + port);
                    udp.Send(hello, hello.Length, new IPEndPoint(host, 9999));
                }
            // Wait(0) only checks that the connection has arrived.
            Assert.True(accept.Wait(0));
            using (var reader = new StreamReader(accept.Result.GetStream(), Encoding.UTF8))
                Assert.Equal("ip:" + host + ":8833", reader.ReadToEnd());

            using (var xml = new TcpClient(host.ToString(), 8833))
                xml.GetStream().Write(Encoding.UTF8.GetBytes("XML"), 0, 3);
            Assert.Equal("127.0.0.1", Receive(listener));

            Process second = Start("服务器已开启过了！");
            // The second instance's input is closed before the test waits up to 20 s for it to
            // exit.
            second.StandardInput.Close();
            Assert.True(second.WaitForExit(20000));
        }
        finally
        {
            // The first server is killed and the listener stopped whatever the outcome.
            server.Kill();
            listener.Stop();
        }
    }
}
