using Sellaza.Log;
using Sellaza.Net.Protocol.PbMuPresence;
using System;
using System.Net;

namespace Sellaza.Net.Protocol.PbMuPresence
{
    public class PbMuPresenceDecoder : DataConverter<byte[], PbMuPresenceMessage>
    {
        private static ILog _log = LogManager.GetLog(typeof(PbMuPresenceDecoder));

        public PbMuPresenceDecoder(IDataSource<byte[]> source) : base(source)
        {
        }

        protected override void DataReceived(object sender, byte[] e)
        {
            if (e.Length < 4)
                return;
            var msgLength = 0;
            var size = e.AsNetworkInt32(0, ref msgLength);
            
            if (e.Length < size)
            {
                // not enough data to finish packet, but will receive it later.
                // there is no way to merge the packets.
                return;
            }
            try
            {
                PbMuPresenceMessage msg = new PbMuPresenceMessage();
                var type = e.AsNetworkVeryShortString(msgLength, ref msgLength);
                var reliability = e.AsNetworkInt8(msgLength, ref msgLength);
                msg.AppVersion = e.AsNetworkInt32(msgLength, ref msgLength);
                msg.Domain = e.AsNetworkInt32(msgLength, ref msgLength);
                msg.IPAddress = new IPAddress(e.AsNetworkUInt32(msgLength, ref msgLength));
                msg.IsLeader = e.AsNetworkInt8(msgLength, ref msgLength) != 0;
                msg.ProjectName = e.AsNetworkString(msgLength, ref msgLength);
                var icon = e.AsNetworkInt8(msgLength, ref msgLength);
                var versionSuffix = e.AsNetworkInt8(msgLength, ref msgLength);
                msg.HostName = e.AsNetworkString(msgLength, ref msgLength);
                msg.Description = e.AsNetworkString(msgLength, ref msgLength);

                OnData(msg);
            }
            catch (Exception ex)
            {
                _log.Debug("Failed to parse packet", ex);
            }
        }
    }
}
