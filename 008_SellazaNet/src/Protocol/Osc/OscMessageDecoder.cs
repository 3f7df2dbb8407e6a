/*
 * Decodes one OSC message from a byte array: a padded address string starting with '/', a padded
 * type-tag string starting with ',', then one argument per tag. Each read uses the ref overloads,
 * so beginIndex walks forward through the array. Only the i, f and s tags are understood. Any
 * other tag drops the whole message, as does a missing address or type string.
 * OscNetworkByteExtensions supplies the OSC string and time-tag readers used here and by the
 * bundle converter.
 */
using Sellaza.Log;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Sellaza.Net.Protocol.Osc
{
    /// <summary>
    /// Parses a byte stream into an OSC message.
    /// OSC Message Structure
    /// 
    /// - string address-part (slash-seperated)
    /// - string - comma followed of with type char per argument.   (,ff for two floats)
    /// - object... arguments sent over the network.
    /// </summary>
    public class OscMessageDecoder : DataConverter<byte[], OscMessage>
    {
        public OscMessageDecoder(IDataSource<byte[]> source) : base(source)
        {
        }
        private static ILog _log = LogManager.GetLog(typeof(OscMessageDecoder));
        protected override void DataReceived(object sender, byte[] e)
        {
            if(e == null || e.Length < 2)
            {
                return;
            }
            var beginIndex = 0;
            var address = e.AsOscString(beginIndex, ref beginIndex);
            if (string.IsNullOrEmpty(address) || address[0] != '/')
            {
                _log.Debug("No address in message, dropping");
                return;
            }

            OscMessage message = new OscMessage();
            message.Address = address;

            var typeStr = e.AsOscString(beginIndex, ref beginIndex);
            if(typeStr == null || !typeStr.StartsWith(",", StringComparison.InvariantCulture))
            {
                return;
            }

            // For the type string ",if" this stores "if", and the loop below reads an Int32 and
            // then a float.
            message.TypeString = typeStr.Substring(1);

            List<object> messageItems = new List<object>();

            foreach(var c in typeStr.Skip(1))
            {
                switch (c){
                    case 'i':
                        {
                            messageItems.Add(e.AsNetworkInt32(beginIndex, ref beginIndex));
                            break;
                        }
                    case 'f':
                        {
                            messageItems.Add(e.AsNetworkFloat(beginIndex, ref beginIndex));
                            break;
                        }
                    case 's':
                        {
                            messageItems.Add(e.AsOscString(beginIndex, ref beginIndex));
                            break;
                        }
                    default:
                        {
                            _log.Debug("Dropped message due to unknown type <{0}>", c);
                            return;
                        }
                }
            }
            message.Data = messageItems.ToArray();
            OnData(message);
        }
    }

    public static class OscNetworkByteExtensions
    {
        /// <summary>
        /// Checks only that eight bytes remain and advances the counter past them. The bytes are
        /// not decoded; when enough remain, the result is DateTime.MinValue.
        /// </summary>
        public static DateTime? AsOscTimeTag(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            if (bytes.Length < startIndex + 8)
                return null;

            incrementByBytesRead += 8;
            return DateTime.MinValue;

        }
        /// <summary>
        /// Reads UTF-8 up to the first zero byte and advances the counter by the string length
        /// rounded up to the next multiple of four, which also covers the terminator. Example:
        /// "#bundle" has 7 bytes and advances 8. A 4-byte string advances 8, because its terminator
        /// needs a further padded word. If no zero byte follows, it returns null and leaves the
        /// counter unchanged.
        /// </summary>
        public static string AsOscString(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            var zeroIndex = -1;

            for (var pos = startIndex; pos < bytes.Length; pos++)
            {
                if (bytes[pos] == 0)
                {
                    zeroIndex = pos;
                    break;
                }
            }
            if (zeroIndex == -1)
                return null; // invalid string


            var strLen = zeroIndex - startIndex;
            // +4 to have a multiple of 4 offset. 
            incrementByBytesRead += (strLen + (4 - (strLen % 4)));
            return Encoding.UTF8.GetString(bytes, startIndex, strLen);
        }
    }

}
