/*
 * Fake settings provider for the panel menu tests. It serves four fixed adapters, a fixed host
 * name, version list, pattern list and disk size. It records what the menu saves: every network
 * save is appended to Saved, and the last mode save replaces SavedMode. Output state lives in the
 * Mode string. SetCurrOutputInfo writes it, and IsMosaic and GetCurrOutputInfo read it back. Most
 * other members return true or do nothing.
 */
using System.Collections.Generic;
using System.Net;
using Sellaza.OledDalneLio.SysConfigInterface;

namespace OledDalneLio.Tests
{
    /// <summary>Settings of a test system: four adapters, four outputs; records what is saved.</summary>
    internal class TestProvider : ISystemConfigProvider
    {
        /// <summary>
        /// One entry per SaveNetworkConfig call, in call order.
        /// </summary>
        public readonly List<NetworkInfo> Saved = new List<NetworkInfo>();
        /// <summary>
        /// A leading "2x" is what makes IsMosaic true.
        /// </summary>
        public string Mode = "1x 1920x1080@60p";
        /// <summary>
        /// Written only by SetCurrOutputInfo; IsMosaic does not read it.
        /// </summary>
        public bool Mosaic;
        public ModeInfo SavedMode;

        public TestProvider()
        {
            // Lan3 has no address and is disconnected. The status test expects its label to show
            // nothing after "Lan3:".
            NetworkInfos = new[]
            {
                Adapter("Lan1", "10.0.0.5", true), Adapter("Lan2", "192.168.1.20", true),
                Adapter("Lan3", "0.0.0.0", false), Adapter("Lan4", "172.16.0.9", true)
            };
        }

        private static NetworkInfo Adapter(string name, string ip, bool connected) =>
            new NetworkInfo(IPAddress.Parse(ip), IPAddress.Parse("255.255.255.0"), IPAddress.Any, IPAddress.Any)
            { AdapterName = name, IsConnected = connected };

        public NetworkInfo CurrNetworkInfo { get; set; }
        public NetworkInfo[] NetworkInfos { get; set; }
        public void InitializeNetworkConfig() { }
        public NetworkInfo[] GetAdapterInfo() => NetworkInfos;
        public int GetCurAdapterIndex() => 0;
        /// <summary>
        /// An index outside 0 to 3 throws IndexOutOfRangeException.
        /// </summary>
        public NetworkInfo GetCurrentAdapterInfo(int index) => NetworkInfos[index];
        public string GetHostName() => "PB-HOST";
        public bool SaveNetworkConfig(NetworkInfo info) { Saved.Add(info); return true; }

        public ModeInfo CurModeInfo { get; set; } = new ModeInfo { Version = "Pandora 1", Domain = "0" };
        public void InitializeModeConfig() { }
        /// <summary>
        /// Returns a fresh copy, so menu edits never touch CurModeInfo. SaveModeConfig does not
        /// update it either.
        /// </summary>
        public ModeInfo GetCurrentModeInfo() => new ModeInfo { Version = CurModeInfo.Version, Domain = CurModeInfo.Domain, IsMaster = CurModeInfo.IsMaster };
        public string[] GetAvailableVersions() => new[] { "Pandora 1" };
        public string GetCurrentVersion() => CurModeInfo.Version;
        public string GetCurrentDomain() => CurModeInfo.Domain;
        public bool SaveModeConfig(ModeInfo mode) { SavedMode = mode; return true; }
        public bool StartPandoraBox() => true;
        public bool ClosePandoraBox() => true;
        public bool GetMode() => CurModeInfo.IsMaster;

        public int GpuCount { get; set; } = 1;
        public List<string> AvailableModes { get; set; }
        public List<bool> OutputPorts { get; set; }
        public string[] OutputInfos { get; set; } = new string[4];
        public void InitializeOutputConfig() { }
        /// <summary>
        /// Mosaic is derived from the Mode prefix, not from the Mosaic field.
        /// </summary>
        public OutputInfo GetCurrOutputInfo() => new OutputInfo { Resolution = Mode, IsMosaic = IsMosaic() };
        public string[] GetResolutionArray() => GetAllAvailableResolutions();
        /// <summary>
        /// Only the first two of the four outputs are reported as enabled.
        /// </summary>
        public bool[] GetOutputPorts() => new[] { true, true, false, false };
        public string[] GetAllAvailableResolutions() => new[] { "1x 1920x1080@60p", "1x 1280x720@50p" };
        public void SetCurrOutputInfo(string resolution, bool isMosaic) { Mode = resolution; Mosaic = isMosaic; }
        /// <summary>
        /// Until this runs, OutputInfos holds four nulls.
        /// </summary>
        public void GetAllOutputInfos() => OutputInfos = new[] { "1920x1080@60p", "1280x720@50p", "DISABLED", "DISABLED" };
        public string GetCurrentResolution() => Mode;
        public bool IsMosaic() => Mode.StartsWith("2x");
        public int GetGPUCount() => GpuCount;
        public bool SaveOutputConfig() => true;
        public bool ResetOutput() => true;

        public string CurrPattern { get; set; }
        public string[] GetPatterns() => new[] { "CALIBRATE", "BLACK" };
        public int GetCurrentPatternIndex() => 0;
        public bool SavePattern(string pattern) => true;

        public string Cue { get; set; }
        public string Hour { get; set; }
        public string Minute { get; set; }
        public string Second { get; set; }
        public string Frame { get; set; }
        public bool Play() => true;
        public bool Pause() => true;
        public bool Stop() => true;
        public bool Next() => true;
        public bool Last() => true;
        public void GoToTime() { }
        public void GoToCue() { }

        public float DiskSpace { get; set; }
        public void InitializeSystemConfig() { }
        public bool RestartSystem() => true;
        public bool ShutdownSystem() => true;
        /// <summary>
        /// Shown on the status page as "Disk:512GB".
        /// </summary>
        public string GetDiskSize() => "512";
        public void RestartTimer() { }
    }
}
