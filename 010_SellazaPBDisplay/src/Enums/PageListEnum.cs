/*
 * Names the display pages; a member's ToString() text is the key under which a page is registered
 * and focused in PageManager.
 */
namespace Sellaza.PBDisplay.Enums
{
    //菜单列表枚举
    public enum PageListEnum
    {
        MainMenuPage,
        ScrollPage,
        StatusPage,
        NetworkMenuPage,
        OutputMenuPage,
        OutpuSetupPage,
        OutputMosaicSetupPage,
        ModeMenuPage,
        ModeVersionSetupPage,
        ModeDomainSetupPage,
        PlayBackMenuPage,
        GotoTimePage,
        GotoCuePage,
        PatternPage,
        RestartPage,
        DisplayPage,
    }
}
