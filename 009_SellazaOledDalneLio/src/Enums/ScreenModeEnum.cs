/*
 * Screen layouts; Unknown is 0, so an unset field of this type reads as Unknown.
 */
namespace Sellaza.OledDalneLio.Enums
{
    public enum ScreenModeEnum
    {
        Unknown,

        ScreenMode200x64,

        ScreenMode256x64
    }
}
