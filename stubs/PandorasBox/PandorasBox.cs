// Stand-in for the media server master (PandorasBox.exe), which 021 starts through its shortcut
// and watches: it records its start in $PB_STUB_LOG and, until it is ended, sends the health
// packet 021's watchdog waits for once a second to 239.0.0.11:8992, one per local IPv4 address
// ("PB_EN_HEALTH", the address reversed at bytes 16-19, then FPS, VMem and SMem big-endian, 30 bytes).
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Text;
using System.Threading;

static class PandorasBox
{
    static void Main(string[] args)
    {
        var log = Environment.GetEnvironmentVariable("PB_STUB_LOG");
        if (!string.IsNullOrEmpty(log))
            File.AppendAllText(log, "PandorasBox started " + string.Join(" ", args) + "\n");
        var group = new IPEndPoint(IPAddress.Parse("239.0.0.11"), 8992);
        using (var udp = new UdpClient())
            while (true)
            {
                var addresses = NetworkInterface.GetAllNetworkInterfaces()
                    .Where(n => n.OperationalStatus == OperationalStatus.Up || n.NetworkInterfaceType == NetworkInterfaceType.Loopback)
                    .SelectMany(n => n.GetIPProperties().UnicastAddresses)
                    .Select(a => a.Address).Where(a => a.AddressFamily == AddressFamily.InterNetwork);
                foreach (var ip in addresses)
                {
                    var packet = new byte[30];
                    Encoding.ASCII.GetBytes("PB_EN_HEALTH").CopyTo(packet, 0);
                    var b = ip.GetAddressBytes();
                    for (int i = 0; i < 4; i++) packet[16 + i] = b[3 - i];
                    packet[20] = 0; packet[21] = 60;                      // FPS
                    BitConverter.GetBytes(IPAddress.HostToNetworkOrder(512)).CopyTo(packet, 22);   // VMem
                    BitConverter.GetBytes(IPAddress.HostToNetworkOrder(1024)).CopyTo(packet, 26);  // SMem
                    try { udp.Send(packet, packet.Length, group); } catch (SocketException) { }
                }
                Thread.Sleep(1000);
            }
    }
}
