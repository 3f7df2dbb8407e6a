using System;
using System.Linq;

public partial class Edid
{
	/// <summary>
	/// Takes up to 512 bytes; null unless the base block has the EDID header and a valid checksum.
	/// </summary>
	public static unsafe Edid FromBinary(byte[] data)
	{
		if (data == null || data.Length < EDID_SIZE_BLOCK)
			return null;
		Edid edid = new Edid();
		fixed (byte* p = data)
		{
			if (!edid.checkHeaderAndChecksum(p))
				return null;
		}
		Array.Copy(data, edid.m_data, Math.Min(data.Length, EDID_SIZE_TOTAL));
		return edid;
	}

	/// <summary>
	/// Marks the EDID as a custom one (manufacturer bytes 8 and 9) and renews the checksum; changes
	/// this EDID and returns it.
	/// </summary>
	public unsafe Edid MakeCoo()
	{
		m_data[8] = (byte)EDID_VENDOR_CODE_COO8;
		m_data[9] = (byte)EDID_VENDOR_CODE_COO9;
		fixed (byte* p = m_data)
		{
			m_data[EDID_SIZE_BLOCK - 1] = getChecksum(p);
		}
		return this;
	}

	/// <summary>
	/// Valid indexes are 0 to 3; any other index returns null.
	/// </summary>
	public unsafe EdidDetailedTiming GetDetailedTiming(int detailedTimingIndex)
	{
		if (detailedTimingIndex < 0 || detailedTimingIndex >= 4)
			return null;
		fixed (byte* p = m_data)
		{
			return EdidDetailedTiming.FromBinary(p + EDID_DATA_OFFSET_TIMING_GROUPS[detailedTimingIndex]);
		}
	}

	public virtual bool Equals(Edid other)
	{
		return other != null && m_data.SequenceEqual(other.m_data);
	}
}
