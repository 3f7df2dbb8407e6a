/*
 * Splits chunks made of 4-byte big-endian length prefixes followed by payloads. It raises each
 * payload and recurses on whatever follows it. A chunk whose prefix is negative or larger than the
 * bytes present is dropped whole, and nothing carries over to the next call.
 */
using System;

namespace Sellaza.Net.Protocol.Common
{
    /// <summary>
    /// SID: 909F6D96-8046-4C66-BC56-D6F64E29E0F3
    /// </summary>
    public class Int32PrefixConverter : DataConverter<byte[], byte[]>
    {
        public Int32PrefixConverter(IDataSource<byte[]> source) : base(source)
        {
        }

        protected override void DataReceived(object sender, byte[] e)
        {
            if(e == null || e.Length < 4)
            {
                // buffer is empty etc, drop packet
                return;
            }
            var expSize = e.AsNetworkInt32(0);

            if(expSize < 0 || expSize > e.Length - 4)
            {
                // we have not received the complete packet. 
                // discard this circus
                return;
            }

            byte[] reassembled = new byte[expSize];
            Array.Copy(e, 4, reassembled, 0, expSize);
            OnData(reassembled);
            if (expSize + 4 == e.Length)
                return;
            var rem = e.Length - (expSize + 4);
            byte[] remaining = new byte[rem];
            Array.Copy(e, expSize + 4, remaining, 0, rem);
            // Example: 00 00 00 02 AA BB 00 00 00 01 CC raises AA BB, then recurses on the last
            // five bytes and raises CC.
            DataReceived(sender, remaining);
            
        }
    }
}
