/*
 * Parses, checks and serializes EDID data. EdidDetailedTiming decodes one 18-byte detailed timing
 * descriptor from a raw pointer into active size, blanking, sync and pixel clock. Edid keeps a
 * 512-byte buffer: one 128-byte base block plus room for three extensions. It converts that buffer
 * to and from hex and an XML wrapper; FromHex and FromXml both end in FromBinary, and ToXml embeds
 * ToHex.
 */
using System;
using System.Text;

public class EdidDetailedTiming
{
    private Size mActive;

    private Size mBlanking;

    private Size mSyncOffset;

    private Size mSyncPulse;

    private bool mInterlaced;

    /// <summary>
    /// Pixel clock in 10 kHz units, read little-endian from the first two descriptor bytes.
    /// </summary>
    private int mPixelClock10k;

    /// <summary>
    /// Each 12-bit size joins a high nibble with a low byte. With byte 2 = 0x80 and the upper
    /// nibble of byte 4 = 7, active width is 0x780 = 1920. Sync offset and pulse are 10-bit
    /// horizontal and 6-bit vertical values, with their top two bits taken from byte 11 and their
    /// vertical low nibbles from byte 10. Bit 7 of byte 17 flags interlacing, and the caller must
    /// supply at least 18 readable bytes.
    /// </summary>
    public static unsafe EdidDetailedTiming FromBinary(byte* data)
    {
        EdidDetailedTiming timing = new EdidDetailedTiming();
        timing.mPixelClock10k = ((int)(*(data + 1)) << 8) | (int)(*data);
        byte b2;
        timing.mInterlaced = ((int)(*(data + 17)) >> 7) != 0;
        timing.mActive = new Size((((int)(*(data + 4)) & 0xF0) << 4) | (int)(*(data + 2)), (((int)(*(data + 7)) & 0xF0) << 4) | (int)(*(data + 5)));
        timing.mBlanking = new Size((((int)(*(data + 4)) & 15) << 8) | (int)(*(data + 3)), (((int)(*(data + 7)) & 15) << 8) | (int)(*(data + 6)));
        b2 = *(data + 11);
        timing.mSyncOffset = new Size((((int)b2 & 0xC0) << 2) | (int)(*(data + 8)), (((int)b2 & 0x0C) << 2) | ((int)(*(data + 10)) >> 4));
        b2 = *(data + 11);
        timing.mSyncPulse = new Size((((int)b2 & 0x30) << 4) | (int)(*(data + 9)), (((int)b2 & 0x03) << 4) | ((int)(*(data + 10)) & 0x0F));
        return timing;
    }

    public int ActiveWidth
    {
        get
        {
            return this.mActive.Width;
        }
    }

    public int ActiveHeight
    {
        get
        {
            return this.mActive.Height;
        }
    }

    public int Width
    {
        get
        {
            return this.mActive.Width;
        }
    }

    /// <summary>
    /// Interlaced timings store active lines per field, so the height is doubled: 540 field lines
    /// report 1080.
    /// </summary>
    public int Height
    {
        get
        {
            int fields;
            if (!this.IsInterlaced)
            {
                fields = 1;
            }
            else
            {
                fields = 2;
            }
            return this.mActive.Height * fields;
        }
    }

    public bool IsInterlaced
    {
        get
        {
            return this.mInterlaced;
        }
    }

    /// <summary>
    /// Pixel clock divided by total pixels per frame, e.g. 14850 × 10000 / ((1080 + 45) × (1920 +
    /// 280)) = 60.0 Hz. The product is at most 655,350,000, within int range. The undoubled field
    /// height is used here.
    /// </summary>
    public double VerticalRefresh
    {
        get
        {
            double pixelClock = this.mPixelClock10k * 10000;
            return pixelClock / ((this.mActive.Height + this.mBlanking.Height) * (this.mActive.Width + this.mBlanking.Width));
        }
    }
}

public partial class Edid : IEquatable<Edid>
{
    private sbyte EDID_VENDOR_CODE_COO8 = 13;

    private sbyte EDID_VENDOR_CODE_COO9 = -17;

    private static int EDID_DATA_OFFSET_EDID_START;

    private static int EDID_DATA_OFFSET_VERSION_MAJOR;

    private static int EDID_DATA_OFFSET_VERSION_MINOR;

    private static int EDID_DATA_OFFSET_DETAILED_TIMING1;

    private static int EDID_DATA_OFFSET_DETAILED_TIMING2;

    private static int EDID_DATA_OFFSET_DETAILED_TIMING3;

    private static int EDID_DATA_OFFSET_DETAILED_TIMING4;

    /// <summary>
    /// Byte offsets of the four detailed timing descriptors, read by GetDetailedTimingActiveArea.
    /// The last two, 132 and 150, fall in the first extension block at 128 + 4 and 128 + 22.
    /// </summary>
    private static int[] EDID_DATA_OFFSET_TIMING_GROUPS;

    public static int EDID_SIZE_BLOCK;

    public static int EDID_EXTENSIONS_MAX;

    public static int EDID_SIZE_TOTAL;

    /// <summary>
    /// One 128-byte base block followed by space for three extension blocks, matching
    /// EDID_SIZE_TOTAL.
    /// </summary>
    private byte[] m_data = new byte[512];

    /// <summary>
    /// Private, so Edid objects come only from members of this class such as FromBinary.
    /// </summary>
    private Edid()
    {
    }

    /// <summary>
    /// Accepts a block only when bytes 0 to 7 hold the fixed EDID header 00 FF FF FF FF FF FF 00
    /// and all 128 bytes sum to zero modulo 256. The byte accumulator wraps to give that modulo.
    /// </summary>
    private unsafe bool checkHeaderAndChecksum(byte* binEdid)
    {
        byte* ptr;
        byte b = 0;
        if (*binEdid == 0 && *(binEdid + 1) == 255 && *(binEdid + 2) == 255 && *(binEdid + 3) == 255 && *(binEdid + 4) == 255 && *(binEdid + 5) == 255 && *(binEdid + 6) == 255)
        {
            if (*(binEdid + 7) == 0)
            {
                b = 0;
                ptr = binEdid;
                byte* ptr2 = binEdid + 128;
                do
                {
                    b = (byte)(*ptr + b);
                    ptr = ptr + 1;
                }
                while (ptr != ptr2);
                if (b == 0)
                {
                    return true;
                }
            }
        }
        return false;
    }

    /// <summary>
    /// Sums bytes 0 through 126 and returns the value that makes the 128-byte sum zero. A partial
    /// sum of 0x3A gives 0xC6, and a sum of 0 gives 256, which the byte cast turns into 0.
    /// </summary>
    private unsafe byte getChecksum(byte* binEdid)
    {
        byte b = 0;
        byte* ptr = binEdid;
        byte* ptr2;
        for (ptr2 = binEdid + 127; ptr != ptr2; ptr = ptr + 1)
        {
            b = (byte)(*ptr + b);
        }
        return (byte)(256 - b);
    }

    /// <summary>
    /// Needs at least 256 hex digits, one full block, or returns null. Pairs are read until the
    /// string ends or 512 bytes are filled, and unfilled bytes stay zero. An odd-length string
    /// makes the last Substring throw ArgumentOutOfRangeException, and non-hex text makes
    /// Convert.ToByte throw FormatException.
    /// </summary>
    public static Edid FromHex(string hexData)
    {
        Edid result;
        if (hexData != null && hexData.Length >= EDID_SIZE_BLOCK * 2)
        {
            byte[] array = new byte[EDID_SIZE_TOTAL];
            array[0] = 0;
            int byteIndex = 0;
            int hexIndex = 0;
            while (hexData.Length > hexIndex)
            {
                byte b = Convert.ToByte(hexData.Substring(hexIndex, 2), 16);
                array[byteIndex] = b;
                byteIndex++;
                hexIndex += 2;
                if (hexIndex >= EDID_SIZE_TOTAL * 2)
                {
                    break;
                }
            }
            result = Edid.FromBinary(array);
        }
        else
        {
            result = null;
        }
        return result;
    }

    /// <summary>
    /// Only the first DataBlock element is read, and it must hold exactly 256 hex digits, so the
    /// result carries the base block only. ExtensionBlock is ignored.
    /// </summary>
    public static Edid FromXml(string xmlData)
    {
        System.Text.RegularExpressions.Match match = System.Text.RegularExpressions.Regex.Match(xmlData, "<DataBlock>([0-9A-Fa-f]+)</DataBlock>");
        if (match.Success && match.Groups.Count == 2)
        {
            if (match.Groups[1].Value.Length != EDID_SIZE_BLOCK * 2)
            {
                return null;
            }
            return Edid.FromHex(match.Groups[1].Value);
        }
        return null;
    }

    /// <summary>
    /// Returns a new 512-byte array filled from m_data, so changes to it do not reach this Edid.
    /// </summary>
    public byte[] ToBinary()
    {
        byte[] array = new byte[Edid.EDID_SIZE_TOTAL];
        for (int j = 0; j < m_data.Length; ++j)
        {
            if (j < array.Length)
            {
                array[j] = m_data[j];
            }
            else
                break;
        }
        return array;
    }

    /// <summary>
    /// Encodes only the first 128 bytes as 256 upper-case hex digits, the exact length FromXml
    /// accepts.
    /// </summary>
    public string ToHex()
    {
        int i = 0;
        StringBuilder stringBuilder = new StringBuilder();
        do
        {
            stringBuilder.AppendFormat("{0:X2}", m_data[i]);
            i = i + 1;
        }
        while (i < Edid.EDID_SIZE_BLOCK);
        return stringBuilder.ToString();
    }

    /// <summary>
    /// Wraps ToHex in a fixed XML document whose ExtensionBlock is 256 zeros and whose other fields
    /// are constant text, so extension bytes in m_data are not written.
    /// </summary>
    public string ToXml()
    {
        return "<?xml version=\"1.0\" encoding=\"UTF-8\"?>\n<!DOCTYPE xedid>\n<EdidLib>\n<Edid EdidName=\"CustomTiming\">\n<Created>2016-01-29T21:09:44</Created>\n<Modified>2016-01-29T21:12:31</Modified>\n<Comment></Comment>\n<Flags>0</Flags>\n<DataBlock>" + this.ToHex() + "</DataBlock>\n<ExtensionBlock>" + new string('0', 256) + "</ExtensionBlock>\n</Edid>\n</EdidLib>\n";
    }

    /// <summary>
    /// Compares bytes 8 and 9, the EDID manufacturer field, with the two stored codes. The negative
    /// sbyte is cast to byte before the second comparison.
    /// </summary>
    public bool IsCoo
    {
        get
        {
            return this.EDID_VENDOR_CODE_COO8 == this.m_data[8] && (byte)this.EDID_VENDOR_CODE_COO9 == this.m_data[9];
        }
    }

    public byte VersionMajor
    {
        get
        {
            return this.m_data[Edid.EDID_DATA_OFFSET_VERSION_MAJOR];
        }
        set
        {
            m_data[EDID_DATA_OFFSET_VERSION_MAJOR] = value;
        }
    }

    public byte VersionMinor
    {
        get
        {
            return this.m_data[Edid.EDID_DATA_OFFSET_VERSION_MINOR];
        }
        set
        {
            m_data[EDID_DATA_OFFSET_VERSION_MINOR] = value;
        }
    }

    /// <summary>
    /// Valid indexes run from 0 to 3; any other index yields null. The bit layout matches the
    /// active size in EdidDetailedTiming.FromBinary, read from the managed buffer instead of a
    /// pointer.
    /// </summary>
    public Size GetDetailedTimingActiveArea(int detailedTimingIndex)
    {
        Size result;
        if (detailedTimingIndex >= 0 && detailedTimingIndex < 0x04)
        {
            int offset = Edid.EDID_DATA_OFFSET_TIMING_GROUPS[detailedTimingIndex];
            byte[] data = m_data;
            result = new Size((((int)data[offset + 4] & 0xF0) << 4) | (int)data[offset + 2], (((int)data[offset + 7] & 0xF0) << 4) | (int)data[offset + 5]);
            return result;
        }
        return null;
    }

    public override string ToString()
    {
        return "edid";
    }

    /// <summary>
    /// Sets every size and offset. EDID_DATA_OFFSET_TIMING_GROUPS repeats the four DETAILED_TIMING
    /// values and is the array that GetDetailedTimingActiveArea reads.
    /// </summary>
    static Edid()
    {
        EDID_SIZE_TOTAL = 512;
        EDID_EXTENSIONS_MAX = 3;
        EDID_SIZE_BLOCK = 128;
        EDID_DATA_OFFSET_DETAILED_TIMING4 = 150;
        EDID_DATA_OFFSET_DETAILED_TIMING3 = 132;
        EDID_DATA_OFFSET_DETAILED_TIMING2 = 72;
        EDID_DATA_OFFSET_DETAILED_TIMING1 = 54;
        EDID_DATA_OFFSET_VERSION_MINOR = 19;
        EDID_DATA_OFFSET_VERSION_MAJOR = 18;
        EDID_DATA_OFFSET_EDID_START = 0;
        EDID_DATA_OFFSET_TIMING_GROUPS = new int[]
        {
            54,
            72,
            132,
            150
        };
    }
}
