/*
 * Combines the network, mode, output, pattern and playback contracts with disk size, restart and
 * shutdown; IDisplaySettings is not included.
 */
namespace Sellaza.OledDalneLio.SysConfigInterface
{
    public interface ISystemConfigProvider : INetworkConfig, IModeConfig, IOutputConfig, IPatternSettingsProvider, IPlaybackProvider
    {
        float DiskSpace { get; set; }

        void InitializeSystemConfig();

        bool RestartSystem();

        bool ShutdownSystem();

        string GetDiskSize();

        void RestartTimer();
    }
}
