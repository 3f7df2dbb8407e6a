using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// Main menu page layout specification class
    /// </summary>
    public class ScrollMainMenuLayoutSpec : LayoutSpec
    {
        /// <summary>
        /// Main menu button width
        /// </summary>
        public int MainMenuButtonWidth { get; private set; }

        /// <summary>
        /// Main menu button space width between two buttons
        /// </summary>
        public int MainMenuButtonMargin { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public ScrollMainMenuLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Mode 2 selects the 256-wide main menu sizes; any other value selects the 200-wide
            // sizes.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                MainMenuButtonWidth = Screen256X64.ScrollMainMenuButtonWidth;
                // The margin is the same ButtonMargin constant used by the other menu layouts, so
                // a change to it moves every menu page.
                MainMenuButtonMargin = Screen256X64.ButtonMargin;
            }
            else
            {
                MainMenuButtonWidth = Screen200X64.ScrollMainMenuButtonWidth;
                MainMenuButtonMargin = Screen200X64.ButtonMargin;
            }
        }
    }
}
