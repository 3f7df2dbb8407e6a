using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// Menu page layout specification class
    /// </summary>
    internal class MenuLayoutSpec : LayoutSpec
    {
        /// <summary>
        /// Button space between two menu button
        /// </summary>
        public int ButtonMargin { get; private set; }

        /// <summary>
        /// Menu page button width
        /// </summary>
        public int MenuButtonWidth { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public MenuLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Only screen mode 2 selects the 256-wide sizes; every other value, including unknown
            // modes, falls back to the 200-wide sizes.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                // Both the width and the margin come from the same screen class, so the buttons
                // and the gaps between them are sized for one screen width.
                MenuButtonWidth = Screen256X64.ScrollMenuButtonWidth;
                ButtonMargin = Screen256X64.ButtonMargin;
            }
            else
            {
                MenuButtonWidth = Screen200X64.ScrollMenuButtonWidth;
                ButtonMargin = Screen200X64.ButtonMargin;
            }
        }
    }
}
