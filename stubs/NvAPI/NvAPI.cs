// Stand-in for the NVIDIA driver interface (NvAPI, nvapi.dll) that 004_part calls: a simulated
// device, not the driver. One GPU with four outputs, each with a monitor (its own EDID, whose detailed
// timings are its mode list) and a place for a forced EDID; outputs 1-3 start active side by side at
// 1920x1080@60, output 4 (a 4K monitor) off.
// A forced EDID replaces the monitor's EDID and modes (and lets an output run without a monitor);
// the desktop arrangement and a Mosaic grid are kept in memory for the life of the process.
using System;
using System.Linq;
using System.Runtime.InteropServices;

public enum _NvAPI_Status { NVAPI_OK = 0, NVAPI_ERROR = -1, NVAPI_INVALID_ARGUMENT = -2 }

public struct NvPhysicalGpuHandle__ { public int unused; }

[StructLayout(LayoutKind.Sequential)]
public struct NvDisplayIds { public uint displayId; public int location; public int isConnected; public int isActive; }

public struct NvDisplayMode { public int width; public int height; public int refresh1k; public int interlaced; }

public struct NvDisplayPath { public uint displayId; public int x; public int y; public int width; public int height; public int refresh1k; public int interlaced; public int primary; }

public static unsafe class Module1
{
    class Output { public uint Id; public int Location; public bool Connected; public byte[] Monitor; public byte[] Forced; public NvDisplayPath? Path; }

    static readonly Output[] outputs = new Output[4];
    static readonly NvPhysicalGpuHandle__* gpu;
    static bool mosaic;
    static uint mosaicRows, mosaicCols;

    static Module1()
    {
        gpu = (NvPhysicalGpuHandle__*)Marshal.AllocHGlobal(sizeof(NvPhysicalGpuHandle__));
        gpu->unused = 1;
        NvDisplayMode[] hd = { Mode(1920, 1080, 60000), Mode(1920, 1080, 59940), Mode(1920, 1080, 50000), Mode(1280, 720, 60000) };
        NvDisplayMode[] uhd = { Mode(3840, 2160, 30000), Mode(1920, 1080, 60000), Mode(1280, 720, 60000) };
        int[] locations = { 1, 0, 3, 2 }; // the driver does not list its outputs in connector order
        for (int i = 0; i < outputs.Length; i++)
        {
            int location = locations[i];
            outputs[i] = new Output { Id = (uint)(0x100 + i), Location = location, Connected = true, Monitor = MakeEdid(location < 3 ? hd : uhd, i) };
            if (location < 3)
                outputs[i].Path = new NvDisplayPath { displayId = outputs[i].Id, x = 1920 * location, width = 1920, height = 1080, refresh1k = 60000, primary = location == 0 ? 1 : 0 };
        }
    }

    static NvDisplayMode Mode(int w, int h, int r) { return new NvDisplayMode { width = w, height = h, refresh1k = r }; }

    // A monitor's EDID: header, maker "SIM", version 1.3 and its modes (up to four, the first preferred)
    // as the detailed timings of the base block.
    static byte[] MakeEdid(NvDisplayMode[] modes, int product)
    {
        byte[] e = new byte[128];
        for (int i = 1; i < 7; i++) e[i] = 0xFF;
        e[8] = 0x4D; e[9] = 0x2D; e[10] = (byte)product; e[16] = 1; e[17] = 30; e[18] = 1; e[19] = 3; e[20] = 0x80;
        for (int n = 0; n < modes.Length && n < 4; n++)
        {
            NvDisplayMode m = modes[n];
            int hb = m.width / 8 + 40, vb = m.height / 24;
            int clock = (int)((long)(m.width + hb) * (m.height + vb) * m.refresh1k / 10000000);
            byte[] t = { (byte)clock, (byte)(clock >> 8), (byte)m.width, (byte)hb, (byte)((m.width >> 8) << 4 | hb >> 8),
                (byte)m.height, (byte)vb, (byte)((m.height >> 8) << 4 | vb >> 8), 88, 44, 0x45, 0, 0, 0, 0, 0, 0, 0x1E };
            t.CopyTo(e, 54 + 18 * n);
        }
        int sum = e.Take(127).Sum(b => b);
        e[127] = (byte)(256 - sum % 256);
        return e;
    }

    // Modes of an output: the detailed timings of the EDID in force (forced, else the monitor's).
    static NvDisplayMode[] Modes(Output o)
    {
        byte[] d = o.Forced ?? (o.Connected ? o.Monitor : null);
        if (d == null)
            return new NvDisplayMode[0];
        return new[] { 54, 72, 90, 108 }.Where(p => d[p] != 0 || d[p + 1] != 0).Select(p =>
        {
            int w = (d[p + 4] & 0xF0) << 4 | d[p + 2], hb = (d[p + 4] & 15) << 8 | d[p + 3];
            int h = (d[p + 7] & 0xF0) << 4 | d[p + 5], vb = (d[p + 7] & 15) << 8 | d[p + 6];
            long clock = (d[p + 1] << 8 | d[p]) * 10000L;
            bool interlaced = d[p + 17] >> 7 != 0;
            return new NvDisplayMode { width = w, height = interlaced ? 2 * h : h, refresh1k = (int)(clock * 1000 / ((w + hb) * (h + vb))), interlaced = interlaced ? 1 : 0 };
        }).ToArray();
    }

    static Output Find(uint displayId) { return outputs.FirstOrDefault(o => o.Id == displayId); }

    static bool CanShow(uint displayId, int width, int height)
    {
        Output o = Find(displayId);
        return o != null && Modes(o).Any(m => m.width == width && m.height == height);
    }

    static _NvAPI_Status Copy<T>(T[] items, T[] into, ref uint count)
    {
        if (into == null || into.Length < items.Length) return _NvAPI_Status.NVAPI_INVALID_ARGUMENT;
        items.CopyTo(into, 0);
        count = (uint)items.Length;
        return _NvAPI_Status.NVAPI_OK;
    }

    public static _NvAPI_Status NvAPI_Initialize() { return _NvAPI_Status.NVAPI_OK; }

    public static _NvAPI_Status NvAPI_EnumPhysicalGPUs(NvPhysicalGpuHandle__*[] handles, out uint count)
    {
        handles[0] = gpu;
        count = 1;
        return _NvAPI_Status.NVAPI_OK;
    }

    public static _NvAPI_Status NvAPI_GPU_GetFullName(NvPhysicalGpuHandle__* handle, out string name)
    {
        name = "Simulated Quadro";
        return handle == gpu ? _NvAPI_Status.NVAPI_OK : _NvAPI_Status.NVAPI_INVALID_ARGUMENT;
    }

    public static _NvAPI_Status NvAPI_GPU_GetBusId(NvPhysicalGpuHandle__* handle, out uint busId)
    {
        busId = (uint)handle->unused;
        return _NvAPI_Status.NVAPI_OK;
    }

    public static _NvAPI_Status NvAPI_GPU_GetAllDisplayIds(NvPhysicalGpuHandle__* handle, NvDisplayIds[] ids, ref uint count)
    {
        return Copy(outputs.Select(o => new NvDisplayIds { displayId = o.Id, location = o.Location, isConnected = o.Connected ? 1 : 0, isActive = o.Path != null ? 1 : 0 }).ToArray(), ids, ref count);
    }

    /// <summary>direct: the monitor's own EDID; else the EDID in force (forced, else the monitor's).</summary>
    public static _NvAPI_Status NvAPI_GPU_GetEDID(NvPhysicalGpuHandle__* handle, uint displayId, bool direct, byte[] edid, out uint size)
    {
        size = 0;
        Output o = Find(displayId);
        byte[] data = o == null ? null : !direct && o.Forced != null ? o.Forced : o.Connected ? o.Monitor : null;
        if (data == null) return _NvAPI_Status.NVAPI_ERROR;
        return Copy(data, edid, ref size);
    }

    /// <summary>Forces an EDID on an output; size 0 removes the forced EDID.</summary>
    public static _NvAPI_Status NvAPI_GPU_SetEDID(NvPhysicalGpuHandle__* handle, uint displayId, byte[] edid, uint size)
    {
        Output o = Find(displayId);
        if (o == null || size != 0 && (size < 128 || edid[0] != 0 || edid[1] != 0xFF)) return _NvAPI_Status.NVAPI_INVALID_ARGUMENT;
        o.Forced = size == 0 ? null : edid.Take((int)size).ToArray();
        if (Modes(o).Length == 0) o.Path = null;
        return _NvAPI_Status.NVAPI_OK;
    }

    public static _NvAPI_Status NvAPI_DISP_GetDisplayModes(uint displayId, NvDisplayMode[] modes, ref uint count)
    {
        Output o = Find(displayId);
        return o == null ? _NvAPI_Status.NVAPI_INVALID_ARGUMENT : Copy(Modes(o), modes, ref count);
    }

    /// <summary>The active outputs, ordered by position on the desktop.</summary>
    public static _NvAPI_Status NvAPI_DISP_GetDisplayConfig(NvDisplayPath[] paths, ref uint count)
    {
        return Copy(outputs.Where(o => o.Path != null).Select(o => o.Path.Value).OrderBy(p => p.y).ThenBy(p => p.x).ToArray(), paths, ref count);
    }

    /// <summary>The listed outputs become the desktop; all others are switched off and Mosaic ends.</summary>
    public static _NvAPI_Status NvAPI_DISP_SetDisplayConfig(NvDisplayPath[] paths, uint count)
    {
        NvDisplayPath[] set = paths.Take((int)count).ToArray();
        if (set.Any(p => !CanShow(p.displayId, p.width, p.height))) return _NvAPI_Status.NVAPI_INVALID_ARGUMENT;
        foreach (Output o in outputs) o.Path = null;
        foreach (NvDisplayPath p in set) Find(p.displayId).Path = p;
        mosaic = false;
        return _NvAPI_Status.NVAPI_OK;
    }

    public static _NvAPI_Status NvAPI_Mosaic_GetCurrentTopo(out uint rows, out uint cols, out uint enabled)
    {
        rows = mosaicRows; cols = mosaicCols; enabled = mosaic ? 1u : 0u;
        return _NvAPI_Status.NVAPI_OK;
    }

    /// <summary>Makes the grid of outputs (row by row) one Mosaic desktop, each output at the given mode.</summary>
    public static _NvAPI_Status NvAPI_Mosaic_SetDisplayGrids(uint rows, uint cols, uint[] displayIds, int width, int height, int refresh1k)
    {
        if (rows * cols == 0 || displayIds.Length != rows * cols || displayIds.Any(id => !CanShow(id, width, height))) return _NvAPI_Status.NVAPI_INVALID_ARGUMENT;
        foreach (Output o in outputs) o.Path = null;
        for (int i = 0; i < displayIds.Length; i++)
            Find(displayIds[i]).Path = new NvDisplayPath { displayId = displayIds[i], x = (int)(i % cols) * width, y = (int)(i / cols) * height, width = width, height = height, refresh1k = refresh1k, primary = i == 0 ? 1 : 0 };
        mosaicRows = rows; mosaicCols = cols; mosaic = true;
        return _NvAPI_Status.NVAPI_OK;
    }

    /// <summary>0 ends the Mosaic (its outputs stay on as single displays); 1 turns the last grid on again.</summary>
    public static _NvAPI_Status NvAPI_Mosaic_EnableCurrentTopo(uint enable)
    {
        if (enable != 0 && mosaicRows == 0) return _NvAPI_Status.NVAPI_ERROR;
        mosaic = enable != 0;
        return _NvAPI_Status.NVAPI_OK;
    }

    public static _NvAPI_Status NvAPI_SYS_GetDriverAndBranchVersion(out uint version, out string branch)
    {
        version = 47214;
        branch = "r470_00";
        return _NvAPI_Status.NVAPI_OK;
    }
}
