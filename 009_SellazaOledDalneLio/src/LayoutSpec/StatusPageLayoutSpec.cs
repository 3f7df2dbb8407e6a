using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// Status page layout specification class
    /// </summary>
    internal class StatusPageLayoutSpec : LayoutSpec
    {
        /// <summary>
        ///  Status label width
        /// </summary>
        public int StatusPageLabelWidth { get; private set; }

        /// <summary>
        ///  Status page font size
        /// </summary>
        public int StatusPageFontSize { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public StatusPageLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Mode 2 selects the 256-wide status sizes; any other mode uses the 200-wide ones.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                StatusPageLabelWidth = Screen256X64.StatusPageLabelWidth;
                // The font size is chosen per screen width together with the label width, so the
                // status text fits its labels.
                StatusPageFontSize = Screen256X64.StatusFontSize;
            }
            else
            {
                StatusPageLabelWidth = Screen200X64.StatusPageLabelWidth;
                StatusPageFontSize = Screen200X64.StatusFontSize;
            }
        }
    }
}
