/*
 * Reads big-endian (network order) numbers and length-prefixed strings from a byte array at a
 * given offset. On little-endian hosts each numeric reader copies the needed bytes, reverses them
 * and then converts them. On big-endian hosts it converts them in place. Each reader has an
 * overload taking a ref counter, which it advances by the number of bytes consumed. Decoders walk
 * a packet by passing the same offset variable as both the start index and that counter.
 */
using System;
using System.Linq;

namespace Sellaza.Net
{
    class ByteExtensions
    {
    }

    public static class NetworkByteOrderByteExtensions
    {
        /// <summary>
        /// Example: bytes 3F 80 00 00 read as 1.0f. If fewer than four bytes remain after
        /// startIndex, the shortened array makes BitConverter throw.
        /// </summary>
        public static float AsNetworkFloat(this byte[] bytes, int startIndex)
        {
            if (BitConverter.IsLittleEndian)
                return BitConverter.ToSingle(bytes.Skip(startIndex).Take(4).Reverse().ToArray(), 0);
            return BitConverter.ToSingle(bytes, startIndex);
        }
        /// <summary>
        /// startIndex is passed by value, so a call like AsNetworkFloat(offset, ref offset) still
        /// reads at the old offset even though the counter is raised first. If the read then
        /// throws, the counter has already been advanced.
        /// </summary>
        public static float AsNetworkFloat(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            incrementByBytesRead += 4;
            return bytes.AsNetworkFloat(startIndex);
        }
        public static double AsNetworkDouble(this byte[] bytes, int startIndex)
        {
            if (BitConverter.IsLittleEndian)
                return BitConverter.ToDouble(bytes.Skip(startIndex).Take(8).Reverse().ToArray(), 0);
            return BitConverter.ToDouble(bytes, startIndex);
        }
        public static double AsNetworkDouble(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            incrementByBytesRead += 8;
            return bytes.AsNetworkDouble(startIndex);
        }

        /// <summary>
        /// Returns the raw unsigned byte; byte order does not apply to a single byte.
        /// </summary>
        public static byte AsNetworkInt8(this byte[] bytes, int startIndex)
        {
            return bytes[startIndex];
        }
        public static byte AsNetworkInt8(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            incrementByBytesRead  += 1;
            return bytes.AsNetworkInt8(startIndex);
        }

        /// <summary>
        /// Example: bytes 01 02 give 0x0102 = 258 and bytes FF FE give -2, whatever the host byte
        /// order.
        /// </summary>
        public static short AsNetworkInt16(this byte[] bytes, int startIndex)
        {
            if (BitConverter.IsLittleEndian)
                return BitConverter.ToInt16(bytes.Skip(startIndex).Take(2).Reverse().ToArray(), 0);

            return BitConverter.ToInt16(bytes, startIndex);
        }
        public static short AsNetworkInt16(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            incrementByBytesRead += 2;
            return bytes.AsNetworkInt16(startIndex);
        }
        public static ushort AsNetworkUInt16(this byte[] bytes, int startIndex)
        {
            if (BitConverter.IsLittleEndian)
                return BitConverter.ToUInt16(bytes.Skip(startIndex).Take(2).Reverse().ToArray(), 0);
            return BitConverter.ToUInt16(bytes, startIndex);
        }
        public static ushort AsNetworkUInt16(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            incrementByBytesRead += 2;
            return bytes.AsNetworkUInt16(startIndex);
        }


        /// <summary>
        /// Example: 00 00 01 02 gives 258. 80 00 00 00 gives int.MinValue, while the UInt32 reader
        /// below gives 2147483648 for the same bytes.
        /// </summary>
        public static int AsNetworkInt32(this byte[] bytes, int startIndex)
        {
            if (BitConverter.IsLittleEndian)
                return BitConverter.ToInt32(bytes.Skip(startIndex).Take(4).Reverse().ToArray(), 0);
            return BitConverter.ToInt32(bytes, startIndex);
            
        }
        public static int AsNetworkInt32(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            incrementByBytesRead += 4;
            return bytes.AsNetworkInt32(startIndex);
        }
        public static uint AsNetworkUInt32(this byte[] bytes, int startIndex)
        {
            if (BitConverter.IsLittleEndian)
                return BitConverter.ToUInt32(bytes.Skip(startIndex).Take(4).Reverse().ToArray(), 0);
            return BitConverter.ToUInt32(bytes, startIndex);
           
        }
        public static uint AsNetworkUInt32(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            incrementByBytesRead += 4;
            return bytes.AsNetworkUInt32(startIndex);
        }

        public static string AsNetworkVeryShortString(this byte[] bytes, int startIndex)
        {
            // bytes until the length is stored in it.
            // therefore we dont have to know how long the string is,.
            return bytes.InternalAsNetworkVeryShortString(startIndex).Item2;
        }
        public static string AsNetworkVeryShortString(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            var b = bytes.InternalAsNetworkVeryShortString(startIndex);
            incrementByBytesRead += b.Item1;
            return b.Item2;
        }

        public static string AsNetworkString(this byte[] bytes, int startIndex)
        {
            // bytes until the length is stored in it.
            // therefore we dont have to know how long the string is,.
            return bytes.InternalAsNetworkString(startIndex).Item2;
        }
        public static string AsNetworkString(this byte[] bytes, int startIndex, ref int incrementByBytesRead)
        {
            var b = bytes.InternalAsNetworkString(startIndex);
            incrementByBytesRead += b.Item1;
            return b.Item2;
        }

        /// <summary>
        /// The layout is one length byte n followed by n UTF-8 bytes, so lengths run from 0 to 255.
        /// The tuple carries n + 1 as the consumed size. Example: 03 61 62 63 gives "abc" and 4.
        /// </summary>
        private static Tuple<int,string> InternalAsNetworkVeryShortString(this byte[] bytes, int startIndex)
        {
            byte strLen = bytes[startIndex];

            var str = System.Text.Encoding.UTF8.GetString(bytes, startIndex + 1, strLen);

            return new Tuple<int, string>(strLen + 1, str);

        }

        /// <summary>
        /// The Int16 prefix counts UTF-16 code units, not bytes, so it is doubled before big-endian
        /// UTF-16 decoding. The consumed size adds the two prefix bytes. Example: 00 02 00 48 00 69
        /// gives "Hi" and 6.
        /// </summary>
        private static Tuple<int,string> InternalAsNetworkString (this byte[] bytes, int startIndex)
        {
            int strLen = bytes.AsNetworkInt16(startIndex) * 2;

            var str = System.Text.Encoding.BigEndianUnicode.GetString(bytes, startIndex + 2, strLen);

            return new Tuple<int, string>(strLen + 2, str);
        }




    }
}
