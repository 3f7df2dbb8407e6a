public partial class Display
{
	private Gpu _gpu;

	/// <summary>
	/// Keeps the driver's record of the output (id, location, connected, active) as read.
	/// </summary>
	internal unsafe Display(Gpu gpu, NvDisplayIds info)
	{
		_gpu = gpu;
		_infoBytes = new byte[sizeof(NvDisplayIds)];
		fixed (byte* p = _infoBytes)
		{
			*(NvDisplayIds*)p = info;
		}
	}

	private unsafe NvDisplayIds Info
	{
		get
		{
			fixed (byte* p = _infoBytes)
			{
				return *(NvDisplayIds*)p;
			}
		}
	}

	public int DisplayId
	{
		get { return (int)Info.displayId; }
	}

	public bool IsConnected
	{
		get { return Info.isConnected != 0; }
	}

	public bool IsInUse
	{
		get { return Info.isActive != 0; }
	}

	public int GetLocation()
	{
		return Info.location;
	}

	/// <summary>
	/// The EDID the driver uses (a forced one where set); null when there is none.
	/// </summary>
	public Edid GetEdid()
	{
		return ReadEdid(false);
	}

	/// <summary>
	/// The EDID read from the display itself; null when there is none.
	/// </summary>
	public Edid GetEdidDirect()
	{
		return ReadEdid(true);
	}

	private unsafe Edid ReadEdid(bool direct)
	{
		using (new Locky())
		{
			byte[] data = new byte[Edid.EDID_SIZE_TOTAL];
			uint size;
			if (Module1.NvAPI_GPU_GetEDID(_gpu.Handle, (uint)DisplayId, direct, data, out size) != _NvAPI_Status.NVAPI_OK)
				return null;
			return Edid.FromBinary(data);
		}
	}

	/// <summary>
	/// Forces the EDID on the output; the driver then offers the modes it describes.
	/// </summary>
	public unsafe void SetEdid(Edid edid)
	{
		using (new Locky())
		{
			byte[] data = edid.ToBinary();
			Driver.Check(Module1.NvAPI_GPU_SetEDID(_gpu.Handle, (uint)DisplayId, data, (uint)data.Length));
		}
	}

	public unsafe void ClearEdid()
	{
		using (new Locky())
		{
			Driver.Check(Module1.NvAPI_GPU_SetEDID(_gpu.Handle, (uint)DisplayId, null, 0));
		}
	}

	public virtual bool Equals(Display other)
	{
		return other != null && DisplayId == other.DisplayId;
	}
}
