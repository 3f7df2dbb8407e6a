/*
 * Static entry points into the NVIDIA driver. The static constructor calls NvAPI_Initialize before
 * any Driver member runs, and each public method holds the shared Locky monitor for its whole
 * body. GetGpuInfo and GetAllDisplays both walk the physical GPUs in order and then each GPU's
 * displays: the first records only connection flags, and the second returns Display objects.
 * Reset, ClearMosaic and the control-panel launchers are single actions.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;

public partial class Driver
{
	static Driver()
	{
		Module1.NvAPI_Initialize();
	}

	private Driver()
	{
	}

	public static GpuInfo[] GetGpuInfo()
	{
		int displayIndex;
		Display[] displays;
		int gpuIndex;
		Gpu[] physicalGpus;
		Locky locky = new Locky();
		try
		{
			new Driver();
			physicalGpus = Driver.GetPhysicalGpus();
			// Gets one GpuInfo per GPU, added in loop order, so entry i of the result describes
			// physicalGpus[i].
			List<GpuInfo> list = new List<GpuInfo>(physicalGpus.Length);
			gpuIndex = 0;
			if (0 < physicalGpus.Length)
			{
				do
				{
					displays = physicalGpus[gpuIndex].GetDisplays();
					GpuInfo gpuInfo = new GpuInfo();
					// One flag per display, in the order GetDisplays returns them.
					gpuInfo.DisplaysConnected = new bool[displays.Length];
					displayIndex = 0;
					if (0 < displays.Length)
					{
						do
						{
							gpuInfo.DisplaysConnected[displayIndex] = displays[displayIndex].IsConnected;
							displayIndex++;
						}
						while (displayIndex < displays.Length);
					}
					list.Add(gpuInfo);
					gpuIndex++;
				}
				while (gpuIndex < physicalGpus.Length);
			}
			return list.ToArray();
		}
		finally
		{
			locky.Dispose();
		}
	}

	public static void Reset()
	{
		Locky locky = new Locky();
		try
		{
			Driver.ApplyDefaultConfig();
		}
		finally
		{
			locky.Dispose();
		}
	}

	public static bool ClearMosaic()
	{
		Locky locky = new Locky();
		bool result;
		try
		{
			// Passing 0 to NvAPI_Mosaic_EnableCurrentTopo disables the current Mosaic topology.
			// Only NVAPI_OK counts as success.
			result = Module1.NvAPI_Mosaic_EnableCurrentTopo(0u) == _NvAPI_Status.NVAPI_OK;
		}
		finally
		{
			locky.Dispose();
		}
		return result;
	}

	public static Display[] GetAllDisplays()
	{
		Display display;
		int gpuIndex;
		int displayIndex;
		Display[] displays;
		Locky locky = new Locky();
		Display[] result;
		try
		{
			List<Display> list = new List<Display>();
			Gpu[] physicalGpus = Driver.GetPhysicalGpus();
			gpuIndex = 0;
			if (0 < physicalGpus.Length)
			{
				do
				{
					Gpu gpu = physicalGpus[gpuIndex];
					// A new dictionary for each GPU, so displays are merged by location only
					// within one GPU. Equal locations on different GPUs are both kept.
					Dictionary<int, Display> dictionary = new Dictionary<int, Display>();
					displays = gpu.GetDisplays();
					displayIndex = 0;
					if (0 < displays.Length)
					{
						do
						{
							display = displays[displayIndex];
							int locationKey = display.GetLocation();
							// When locations repeat, a connected display replaces the earlier
							// entry, while a disconnected one is stored only if nothing came
							// before. Disconnected then connected at location 3 keeps the
							// connected one; connected then disconnected keeps the first.
							if (!dictionary.ContainsKey(locationKey) || display.IsConnected)
							{
								int key = display.GetLocation();
								dictionary[key] = display;
							}
							displayIndex++;
						}
						while (displayIndex < displays.Length);
					}
					// Each GPU's displays are sorted by ascending location, so the whole list is
					// ordered by GPU first, then by location.
					list.AddRange(from d in dictionary.Values
						orderby d.GetLocation()
						select d);
					gpuIndex++;
				}
				while (gpuIndex < physicalGpus.Length);
			}
			result = list.ToArray();
		}
		finally
		{
			locky.Dispose();
		}
		return result;
	}

	public static int orderDisplay(Display d)
	{
		return d.GetLocation();
	}

	public static bool OpenNvidiaControlPanel()
	{
		Locky locky = new Locky();
		string x86FileName;
		string fileName;
		try
		{
			fileName = "C:\\Program Files\\NVidia Corporation\\Control Panel Client\\nvcplui.exe";
			x86FileName = "C:\\Program Files (x86)\\NVidia Corporation\\Control Panel Client\\nvcplui.exe";
			// The 64-bit Program Files path is tried before the x86 one. Exceptions from
			// Process.Start are not caught here, unlike in OpenSystemControlPanel.
			if (File.Exists(fileName))
			{
				Process.Start(fileName);
				return true;
			}
			if (!File.Exists(x86FileName))
			{
				return false;
			}
			Process.Start(x86FileName);
			return true;
		}
		finally
		{
			locky.Dispose();
		}
	}

	public static bool OpenSystemControlPanel()
	{
		Locky locky = new Locky();
		try
		{
			// Windows NT major version 5 (2000, XP, Server 2003) opens desk.cpl through rundll32,
			// and later versions go through control.exe. Any launch exception turns into false.
			bool useRundll32 = (Environment.OSVersion.Version.Major == 5);
			try
			{
				if (useRundll32)
				{
					Process.Start("rundll32.exe", "shell32.dll, Control_RunDLL desk.cpl, , 3");
					return true;
				}
				Process.Start("control.exe", "desk.cpl,Settings,@Settings");
				return true;
			}
			catch (Exception)
			{
				return false;
			}
		}
		finally
		{
			locky.Dispose();
		}
	}
}
