/*
 * Passes the local and remote endpoints that NetLinkDevice gives its Connection, exposed through
 * IUdpUnicastConfig.
 */
using System.Net;
using Sellaza.Net.Config;

namespace Sellaza.Net.Protocol.NetLink
{
    class NetlinkUdpUnicastConfig : IUdpUnicastConfig
    {
        public IPEndPoint LocalEndPoint { get; set; }
        public IPEndPoint RemoteEndPoint { get; set; }

        public NetlinkUdpUnicastConfig(IPEndPoint local, IPEndPoint remote)
        {
            LocalEndPoint = local;
            RemoteEndPoint = remote;
        }
    }
}
