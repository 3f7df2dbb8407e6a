/*
 * Defaults the local endpoint to any address with port 0, so the OS picks the port, and the remote
 * endpoint to the broadcast address with port 0.
 */
using System.Net;
using Sellaza.Net.Config;

namespace Sellaza.Net
{
    class UdpBroadcastConfig : IUdpBroadcastConfig
    {
        public IPEndPoint LocalEndPoint { get; set; }
        public IPEndPoint RemoteEndPoint { get; set; }

        public UdpBroadcastConfig()
        {
            LocalEndPoint = new IPEndPoint(IPAddress.Any, 0);
            RemoteEndPoint = new IPEndPoint(IPAddress.Broadcast, 0);
        }
    }
}
