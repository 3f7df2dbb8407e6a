/*
 * Mode contract: the current ModeInfo, available and current versions, the domain, saving a
 * ModeInfo, and start and close calls named PandoraBox.
 */
namespace Sellaza.OledDalneLio.SysConfigInterface
{
    public interface IModeConfig
    {
        ModeInfo CurModeInfo { get; set; }

        void InitializeModeConfig();

        ModeInfo GetCurrentModeInfo();

        string[] GetAvailableVersions();

        string GetCurrentVersion();

        string GetCurrentDomain();

        bool SaveModeConfig(ModeInfo mode);

        bool StartPandoraBox();

        bool ClosePandoraBox();

        bool GetMode();
    }
}
