/*
 * Decodes one presence packet per byte array into a PbMuPresenceMessage. After a 4-byte size, the
 * fields are read in a fixed order with the network-order readers, each one advancing byteOffset.
 * The type, reliability, icon and version-suffix fields are read only to move past them. A packet
 * shorter than its declared size is dropped, and a read past the end throws and is logged instead
 * of raising a message.
 */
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
            var byteOffset = 0;
            var size = e.AsNetworkInt32(0, ref byteOffset);
            
            // The declared size is compared with the full array length, prefix included.
            if (e.Length < size)
            {
                // not enough data to finish packet, but will receive it later.
                // there is no way to merge the packets.
                return;
            }
            try
            {
                PbMuPresenceMessage msg = new PbMuPresenceMessage();
                var type = e.AsNetworkVeryShortString(byteOffset, ref byteOffset);
                var reliability = e.AsNetworkInt8(byteOffset, ref byteOffset);
                msg.AppVersion = e.AsNetworkInt32(byteOffset, ref byteOffset);
                msg.Domain = e.AsNetworkInt32(byteOffset, ref byteOffset);
                // The unsigned value is widened to long for the IPAddress constructor.
                msg.IPAddress = new IPAddress(e.AsNetworkUInt32(byteOffset, ref byteOffset));
                msg.IsLeader = e.AsNetworkInt8(byteOffset, ref byteOffset) != 0;
                msg.ProjectName = e.AsNetworkString(byteOffset, ref byteOffset);
                var icon = e.AsNetworkInt8(byteOffset, ref byteOffset);
                var versionSuffix = e.AsNetworkInt8(byteOffset, ref byteOffset);
                msg.HostName = e.AsNetworkString(byteOffset, ref byteOffset);
                msg.Description = e.AsNetworkString(byteOffset, ref byteOffset);

                OnData(msg);
            }
            catch (Exception ex)
            {
                _log.Debug("Failed to parse packet", ex);
            }
        }
    }
}
