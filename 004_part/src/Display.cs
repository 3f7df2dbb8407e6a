/*
 * Display members that touch the EDID hold the process-wide Locky monitor and release it in
 * finally, even on early return. FixEdid writes GetEdid's result back through SetEdid and skips a
 * null EDID. IsFixedEdid is true only when GetEdid and GetEdidDirect both return values that are
 * not Equal.
 */
using System;

public partial class Display : IComparable<Display>, IEquatable<Display>
{
	private byte[] _infoBytes;

	public void FixEdid()
	{
		Locky locky = new Locky();
		try
		{
			Edid edid = this.GetEdid();
			if (edid == null)
			{
				return;
			}
			this.SetEdid(edid);
		}
		finally
		{
			locky.Dispose();
		}
	}

	public bool IsFixedEdid()
	{
		Locky locky = new Locky();
		try
		{
			Edid edid = this.GetEdid();
			Edid edidDirect = this.GetEdidDirect();
			if (edid == null)
			{
				return false;
			}
			else
			{
				if (edidDirect == null)
				{
					return false;
				}
				else
				{
					if (edid.Equals(edidDirect))
					{
						return false;
					}
				}
			}
		}
		finally
		{
			locky.Dispose();
		}
		return true;
	}

	public virtual int CompareTo(Display first)
	{
		int location = first.GetLocation();
		int location2 = this.GetLocation();
		int result;
		// Sorts by ascending location. With this at 2 and the other at 5, the result is -1, so
		// this comes first.
		if (location > location2)
			result = -1;
		else if (location < location2)
			result = 1;
		else
			result = 0;
		return result;
	}

	public int Id
	{
	    get
	    {
	        return this.GetLocation();
	    }
	}

	public override string ToString()
	{
		return string.Format("Display location<{0}>", this.GetLocation());
	}
}
