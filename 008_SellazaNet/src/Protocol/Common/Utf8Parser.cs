/*
 * Decodes each incoming byte array as one whole UTF-8 string and raises it, without any framing or
 * buffering between calls.
 */
using Sellaza.Log;
using System.Text;

namespace Sellaza.Net.Protocol.Common
{
    /// <summary>
    /// SID: 486D83AC-8AE4-4DD7-B66F-FE93E770ACF8
    /// </summary>
    public class Utf8Parser : DataConverter<byte[], string>
    {
        public Utf8Parser(IDataSource<byte[]> source) : base(source)
        {
        }

        protected override void DataReceived(object sender, byte[] e)
        {
            OnData(Encoding.UTF8.GetString(e));
        }
    }
}
