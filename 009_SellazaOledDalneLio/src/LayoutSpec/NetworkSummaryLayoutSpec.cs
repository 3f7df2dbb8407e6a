using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// Network summary page layout specification class
    /// </summary>
    internal class NetworkSummaryLayoutSpec : LayoutSpec
    {
        /// <summary>
        /// Summary label width
        /// </summary>
        public int NetworkSummaryLabelWidth { get; private set; }

        /// <summary>
        /// Summary value label width
        /// </summary>
        public int NetworkSummaryValueLabelWidth { get; private set; }

        /// <summary>
        /// Summary button width
        /// </summary>
        public int NetworkSummaryButtonWidth { get; private set; }

        /// <summary>
        /// Summary button height
        /// </summary>
        public int NetworkSummaryButtonHeight { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public NetworkSummaryLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Mode 2 selects the 256-wide sizes; any other mode uses the 200-wide table.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                NetworkSummaryLabelWidth = Screen256X64.NetworkSummaryLabelWidth;
                NetworkSummaryValueLabelWidth = Screen256X64.NetworkSummaryValueLabelWidth;
                NetworkSummaryButtonWidth = Screen256X64.NetworkSummaryButtonWidth;
                NetworkSummaryButtonHeight = Screen256X64.NetworkSummaryButtonHeight;
            }
            else
            {
                NetworkSummaryLabelWidth = Screen200X64.NetworkSummaryLabelWidth;
                NetworkSummaryValueLabelWidth = Screen200X64.NetworkSummaryValueLabelWidth;
                NetworkSummaryButtonWidth = Screen200X64.NetworkSummaryButtonWidth;
                NetworkSummaryButtonHeight = Screen200X64.NetworkSummaryButtonHeight;
            }
        }
    }
}
