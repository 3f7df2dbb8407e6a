using System.Net;

namespace Sellaza.OledDalneLio.SysConfigInterface
{
    /// <summary>
    /// Settings of one network adapter: address, mask, gateway and DNS server.
    /// </summary>
    public class NetworkInfo
    {
        public NetworkInfo(IPAddress ipaddress, IPAddress subnetMask, IPAddress gateway, IPAddress dns)
        {
            Ipaddress = ipaddress;
            SubnetMask = subnetMask;
            Gateway = gateway;
            Dns = dns;
        }

        public IPAddress Ipaddress { get; set; }

        public IPAddress SubnetMask { get; set; }

        public IPAddress Gateway { get; set; }

        public IPAddress Dns { get; set; }

        public string AdapterName { get; set; }

        public bool IsDHCP { get; set; }

        public bool IsConnected { get; set; }

        /// <summary>
        /// A copy that later edits of this one do not reach.
        /// </summary>
        public NetworkInfo Copy()
        {
            return (NetworkInfo)MemberwiseClone();
        }
    }
}
