/*
 * Multicast settings for the presence listener: listen on port 7000 on all local addresses and use
 * the group endpoint on the same port.
 */
using System.Net;
using Sellaza.Net.Config;

namespace Sellaza.Net.Service
{
    class PbMuPresenceConfig : IUdpMulticastConfig
    {
        public IPEndPoint LocalEndPoint { get; set; } = new IPEndPoint(IPAddress.Any, 7000);
        public IPEndPoint RemoteEndPoint { get; set; } = new IPEndPoint(IPAddress.Parse("239.0.0.30"), 7000);
    }
}
