using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// Scroll menu page layout specification class
    /// </summary>
    internal class ScrollMenuLayoutSpec : LayoutSpec
    {
        /// <summary>
        /// Button space between two menu button
        /// </summary>
        public int MainMenuButtonMargin { get; private set; }

       /// <summary>
        /// Scroll Menu page button width
        /// </summary>
        public int MenuButtonWidth { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public ScrollMenuLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Mode 2 selects the 256-wide sizes; all other values fall back to the 200-wide sizes.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                MenuButtonWidth = Screen256X64.ScrollMenuButtonWidth;
                // The property is named MainMenuButtonMargin but takes the shared ButtonMargin
                // constant, the same value the other menu layouts use.
                MainMenuButtonMargin = Screen256X64.ButtonMargin;
            }
            else
            {
                MenuButtonWidth = Screen200X64.ScrollMenuButtonWidth;
                MainMenuButtonMargin = Screen200X64.ButtonMargin;
            }
        }
    }
}
