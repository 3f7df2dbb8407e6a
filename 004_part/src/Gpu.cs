/*
 * Wraps a native NvAPI physical GPU handle. Equality and ordering both go through GetBusId, so two
 * Gpu objects on one bus are Equal, and CompareTo sorts by ascending bus id.
 */
using System;

public partial class Gpu : IComparable<Gpu>, IEquatable<Gpu>
{
	private unsafe NvPhysicalGpuHandle__* _handle;

	internal unsafe Gpu(NvPhysicalGpuHandle__* handle)
	{
		this._handle = handle;
	}

	public virtual bool Equals(Gpu other)
	{
		return this.GetBusId() == other.GetBusId();
	}

	public virtual int CompareTo(Gpu first)
	{
		int busId = first.GetBusId();
		int busId2 = this.GetBusId();
		int order;
		if (busId > busId2)
		{
			order = -1;
		}
		else if (busId < busId2)
		{
			order = 1;
		}
		else
		{
			order = 0;
		}
		int result = order;
		return result;
	}

	public override string ToString()
	{
		return string.Format("{0} bus<{1}>", this.GetName(), this.GetBusId());
	}
}
