/*
 * Decodes and encodes broadcast frames built as STX, address, FS, control, FS, value, ETX (control
 * characters U+0002, U+001C, U+0003). The decoder ignores any string not framed by STX and ETX or
 * not splitting into exactly three fields. ToNetworkBytes builds the same frame as UTF-8 bytes.
 */
using System.Text;
using Sellaza.Log;

namespace Sellaza.Net.Protocol.NetworkBroadcast
{
    public class NetworkBroadcastDecoder: DataConverter<string, NetworkBroadcastMessage>
    {
        public NetworkBroadcastDecoder(IDataSource<string> source) : base(source)
        {
        }

        protected override void DataReceived(object sender, string e)
        {
            if (!e.StartsWith("\u0002", System.StringComparison.Ordinal) || !e.EndsWith("\u0003", System.StringComparison.Ordinal))
                return;

            // Framing guarantees at least two characters, so stripping the first and last is safe.
            // A field that itself contains FS yields more than three pieces, and the frame is
            // dropped.
            var split = e.Substring(1, e.Length - 2).Split(new[] { '\u001c' });
            if (split.Length != 3)
                return;
            OnData(new NetworkBroadcastMessage(split[0], split[1], split[2]));
        }
    }

    public class NetworkBroadcastMessage
    {
        public NetworkBroadcastMessage(string address, string control, string value)
        {
            Address = address;
            Control = control;
            Value = value;
        }

        public string Address { get; }
        public string Control { get; }
        public string Value { get; }

        public byte[] ToNetworkBytes()
        {
            return Encoding.UTF8.GetBytes("\u0002" + Address + "\u001c" + Control + "\u001c" + Value + "\u0003");
        }
    }
}
