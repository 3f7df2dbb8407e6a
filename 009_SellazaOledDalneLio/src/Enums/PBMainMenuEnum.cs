/*
 * Nine main menu entries, Status through Display, numbered 0 to 8; MenuCount.MainMenuCount holds
 * the same count.
 */
namespace Sellaza.OledDalneLio.Enums
{
    public enum PBMainMenuEnum
    {
        Status,

        Lan1,

        Lan2,

        OutPut,

        PlayBack,

        Mode,

        Pattern,

        ShutDown,

        Display
    }
}
