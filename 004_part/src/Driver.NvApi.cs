using System;
using System.Collections.Generic;
using System.Linq;

public partial class Driver
{
	/// <summary>
	/// Any status other than NVAPI_OK becomes an exception.
	/// </summary>
	internal static void Check(_NvAPI_Status status)
	{
		if (status != _NvAPI_Status.NVAPI_OK)
			throw new InvalidOperationException("NvAPI call failed: " + status);
	}

	public static unsafe Gpu[] GetPhysicalGpus()
	{
		using (new Locky())
		{
			NvPhysicalGpuHandle__*[] handles = new NvPhysicalGpuHandle__*[64];
			uint count;
			Check(Module1.NvAPI_EnumPhysicalGPUs(handles, out count));
			Gpu[] gpus = new Gpu[count];
			for (int i = 0; i < gpus.Length; i++)
				gpus[i] = new Gpu(handles[i]);
			return gpus;
		}
	}

	/// <summary>
	/// Driver version in hundredths, e.g. 47214 for 472.14.
	/// </summary>
	public static int GetDriverVersion()
	{
		using (new Locky())
		{
			uint version;
			string branch;
			Check(Module1.NvAPI_SYS_GetDriverAndBranchVersion(out version, out branch));
			return (int)version;
		}
	}

	public static bool IsInMosaic()
	{
		using (new Locky())
		{
			uint rows, cols, enabled;
			Check(Module1.NvAPI_Mosaic_GetCurrentTopo(out rows, out cols, out enabled));
			return enabled != 0;
		}
	}

	/// <summary>
	/// The modes the driver offers for the display (from its EDID), preferred mode first.
	/// </summary>
	public static ScreenConfig[] GetDisplayModes(Display display)
	{
		using (new Locky())
		{
			NvDisplayMode[] modes = new NvDisplayMode[64];
			uint count = 0;
			Check(Module1.NvAPI_DISP_GetDisplayModes((uint)display.DisplayId, modes, ref count));
			return modes.Take((int)count).Select(m => new ScreenConfig { Display = display.DisplayId, Width = m.width, Height = m.height, RefreshRate1k = m.refresh1k, IsInterlaced = m.interlaced != 0 }).ToArray();
		}
	}

	/// <summary>
	/// One group per active display; in Mosaic one group holding the whole grid.
	/// </summary>
	public static DisplayGroup[] GetArrangement()
	{
		using (new Locky())
		{
			Display[] displays = GetAllDisplays();
			NvDisplayPath[] paths = new NvDisplayPath[64];
			uint count = 0;
			Check(Module1.NvAPI_DISP_GetDisplayConfig(paths, ref count));
			List<DisplayGroup> groups = new List<DisplayGroup>();
			foreach (NvDisplayPath path in paths.Take((int)count))
			{
				DisplayGroup group = new DisplayGroup { OffsetX = path.x, OffsetY = path.y, Width = path.width, Height = path.height, RefreshRate1K = path.refresh1k, GDIPrimary = path.primary != 0, IsInterlaced = path.interlaced != 0 };
				group.Displays = new DisplayConfiguration[] { new DisplayConfiguration { Display = displays.First(d => d.DisplayId == path.displayId), Width = path.width, Height = path.height } };
				groups.Add(group);
			}
			if (groups.Count == 0)
				return groups.ToArray();
			uint rows, cols, enabled;
			Check(Module1.NvAPI_Mosaic_GetCurrentTopo(out rows, out cols, out enabled));
			if (enabled == 0)
				return groups.ToArray();
			DisplayGroup mosaic = new DisplayGroup { DisplayRows = (int)rows, DisplayCols = (int)cols, OffsetX = 0, OffsetY = 0, Width = groups.Max(g => g.OffsetX + g.Width), Height = groups.Max(g => g.OffsetY + g.Height), RefreshRate1K = groups[0].RefreshRate1K, GDIPrimary = true, IsInterlaced = groups[0].IsInterlaced };
			foreach (DisplayGroup g in groups)
			{
				g.Displays[0].GridPosX = g.OffsetX / g.Width;
				g.Displays[0].GridPosY = g.OffsetY / g.Height;
			}
			mosaic.Displays = groups.Select(g => g.Displays[0]).ToArray();
			return new DisplayGroup[] { mosaic };
		}
	}

	/// <summary>
	/// Makes the displays one Mosaic desktop, side by side in one row, each at the given mode.
	/// </summary>
	public static void SetMosaic(Display[] displays, int width, int height, int refreshRate1k)
	{
		using (new Locky())
		{
			uint[] ids = displays.Select(d => (uint)d.DisplayId).ToArray();
			Check(Module1.NvAPI_Mosaic_SetDisplayGrids(1, (uint)ids.Length, ids, width, height, refreshRate1k));
		}
	}

	/// <summary>
	/// The configured displays become the desktop, left to right in the given order, the first one
	/// primary; a config's EDID is forced on its display first. Displays not listed are switched off.
	/// </summary>
	public static void ApplyDisplayConfigs(ScreenConfig[] configs)
	{
		using (new Locky())
		{
			Display[] displays = GetAllDisplays();
			NvDisplayPath[] paths = new NvDisplayPath[configs.Length];
			int x = 0;
			for (int i = 0; i < configs.Length; i++)
			{
				ScreenConfig config = configs[i];
				if (config.Edid != null)
					displays.First(d => d.DisplayId == config.Display).SetEdid(config.Edid);
				paths[i] = new NvDisplayPath { displayId = (uint)config.Display, x = x, y = 0, width = config.Width, height = config.Height, refresh1k = config.RefreshRate1k, interlaced = config.IsInterlaced ? 1 : 0, primary = i == 0 ? 1 : 0 };
				x += config.Width;
			}
			Check(Module1.NvAPI_DISP_SetDisplayConfig(paths, (uint)paths.Length));
		}
	}

	/// <summary>
	/// Removes every forced EDID and the Mosaic, and runs each connected display at its preferred mode.
	/// </summary>
	private static void ApplyDefaultConfig()
	{
		ClearMosaic();
		List<ScreenConfig> configs = new List<ScreenConfig>();
		foreach (Display display in GetAllDisplays())
		{
			display.ClearEdid();
			ScreenConfig[] modes = GetDisplayModes(display);
			if (display.IsConnected && modes.Length > 0)
				configs.Add(modes[0]);
		}
		ApplyDisplayConfigs(configs.ToArray());
	}
}
