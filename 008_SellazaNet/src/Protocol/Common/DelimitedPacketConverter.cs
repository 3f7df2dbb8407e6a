/*
 * Rebuilds packets framed by a start byte and an end byte from chunks that may split or merge
 * them. Unfinished bytes are kept in a buffer between calls, and a null chunk clears that buffer.
 */
using Sellaza.Net;
using Sellaza.Net.Protocol;
using System;
using System.Linq;

namespace Sellaza.Net.Protocol.Common
{
    /// <summary>
    /// SID: 65F91B94-1134-430F-BC3B-DABE8E890480
    /// </summary>
    public class DelimitedPacketConverter : DataConverter<byte[], byte[]>
    {
        private readonly byte _startTag;
        private readonly byte _endTag;
        private byte[] _buffer;

        public DelimitedPacketConverter(IDataSource<byte[]> source, byte startTag, byte endTag) : base(source)
        {
            _startTag = startTag;
            _endTag = endTag;
        }

        protected override void DataReceived(object sender, byte[] e)
        {
            if(e == null)
            {
                _buffer = null;
                return;
            }

            if(_buffer == null || _buffer.Length == 0)
            {
                // Bytes before the first start tag are dropped. If no start tag is found, the
                // buffer stays empty and the next chunk is scanned again.
                _buffer = e.SkipWhile(b => b != _startTag).ToArray();
            } else
            {
                _buffer = _buffer.Concat(e).ToArray();
            }

            // Here the buffer is either empty or starts with a start tag, and the Contains test
            // stops an empty buffer from being indexed. Example with start 02 and end 03: 02 41 42
            // 03 02 43 emits 41 42 and keeps 02 43 until an 03 arrives.
            while(_buffer.Contains(_endTag) && _buffer[0] == _startTag)
            {
                var packetContents = _buffer.Skip(1).TakeWhile(b => b != _endTag).ToArray();
                OnData(packetContents);
                _buffer = _buffer.Skip(1 + packetContents.Length).SkipWhile(b => b != _startTag).ToArray();
            }

        }
    }
}
