/*
 * Holds the presence fields the decoder keeps from one packet. Fields it reads only to skip over
 * have no property here.
 */
using Sellaza.Net.Protocol.Common;
using System.Net;

namespace Sellaza.Net.Protocol.PbMuPresence
{
    public class PbMuPresenceMessage
    {
        public IPAddress IPAddress { get; set; }
        public int Domain { get; set; }
        public int AppVersion { get; set; }
        public string HostName { get; set; }
        public string Description { get; set; }
        public bool IsLeader { get; set; }
        public string ProjectName { get; set; }

    }
}
