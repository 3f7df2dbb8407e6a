/*
 * Output contract: GPU count, available modes, per-port flags and info strings, resolution and
 * mosaic queries, and save and reset calls.
 */
using System.Collections.Generic;

namespace Sellaza.OledDalneLio.SysConfigInterface
{
    public interface IOutputConfig
    {
        /// <summary>
        /// GpuCount and GetGPUCount, like OutputPorts and GetOutputPorts, are separate members, and
        /// an implementer must provide each one.
        /// </summary>
        int GpuCount { get; set; }

        List<string> AvailableModes { get; set; }

        List<bool> OutputPorts { get; set; }

        string[] OutputInfos { get; set; }

        void InitializeOutputConfig();

        OutputInfo GetCurrOutputInfo();

        string[] GetResolutionArray();

        bool[] GetOutputPorts();

        string[] GetAllAvailableResolutions();

        /// <summary>
        /// Sets resolution and mosaic together; saving is the separate SaveOutputConfig call.
        /// </summary>
        void SetCurrOutputInfo(string resolution, bool isMosaic);

        void GetAllOutputInfos();

        string GetCurrentResolution();

        bool IsMosaic();

        int GetGPUCount();

        bool SaveOutputConfig();

        bool ResetOutput();
    }
}
