/*
 * Holds one remote command: an optional target IP address, the command name, its arguments and the
 * sender's address.
 */
using System.Net;

namespace Sellaza.Net.Protocol.PbRemoting
{
    public class PbRemotingMessage
    {
        public IPAddress IPAddress { get; set; }
        public string Command { get; set; }
        public string[] Arguments { get; set; }
        public IPAddress SourceIp { get; set; }

        /// <summary>
        /// Used when the text carries no target address, so IPAddress stays null.
        /// </summary>
        public PbRemotingMessage(string command, string[] args, IPAddress sourceIP)
        {
            Command = command;
            Arguments = args;
            SourceIp = sourceIP;
        }
        public PbRemotingMessage(IPAddress ip, string command, string[] args, IPAddress sourceIP)
        {
            IPAddress = ip;
            Command = command;
            Arguments = args;
            SourceIp = sourceIP;
        }

        public override string ToString()
        {
            // Arguments are joined with colons, so the arguments 1 and 2 show as 1:2.
            return string.Format($"[PbRemotingMessage: {Command}@{IPAddress} - {string.Join(":", Arguments)}]");
        }
    }
}
