/*
 * Carries either a status change with no payload or a received message with its bytes and an
 * optional sender endpoint. The data constructor sets Status to Message.
 */
using System.Net;

namespace Sellaza.Net
{
    public class NetEvent
    {
        public NetEvent(EventType status)
        {
            Status = status;
        }
        public NetEvent(byte[] data, IPEndPoint source = null)
        {
            Source = source;
            Data = data;
            Status = EventType.Message;
        }

        public IPEndPoint Source { get; set; }
        public byte[] Data { get; set; }
        public EventType Status { get; set; }
    }
}
