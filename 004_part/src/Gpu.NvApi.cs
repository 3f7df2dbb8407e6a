/*
 * Wraps a physical GPU handle obtained from Driver.GetPhysicalGpus. Each query runs inside a Locky
 * scope, and Driver.Check turns any status other than OK into an exception.
 */
using System.Linq;

public partial class Gpu
{
	internal unsafe NvPhysicalGpuHandle__* Handle
	{
		get { return _handle; }
	}

	/// <summary>
	/// Every output of the GPU, connected or not, in driver order.
	/// </summary>
	public unsafe Display[] GetDisplays()
	{
		using (new Locky())
		{
			// At most 16 outputs are read, and count tells how many entries the driver filled.
			NvDisplayIds[] ids = new NvDisplayIds[16];
			uint count = 0;
			Driver.Check(Module1.NvAPI_GPU_GetAllDisplayIds(_handle, ids, ref count));
			return ids.Take((int)count).Select(info => new Display(this, info)).ToArray();
		}
	}

	public unsafe int GetBusId()
	{
		using (new Locky())
		{
			uint busId;
			Driver.Check(Module1.NvAPI_GPU_GetBusId(_handle, out busId));
			return (int)busId;
		}
	}

	public unsafe string GetName()
	{
		using (new Locky())
		{
			string name;
			Driver.Check(Module1.NvAPI_GPU_GetFullName(_handle, out name));
			return name;
		}
	}
}
