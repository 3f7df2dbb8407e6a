using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// Message Page layout specification class
    /// </summary>
    internal class MessagePageLayoutSpec : LayoutSpec
    {
        /// <summary>
        /// Button width
        /// </summary>
        public int MessageButtonWidth { get; private set; }

        /// <summary>
        /// Button height
        /// </summary>
        public int MessageButtonHeight { get; private set; }

        /// <summary>
        /// Message text width
        /// </summary>
        public int MessageTextWidth { get; private set; }

        /// <summary>
        /// Message text height
        /// </summary>
        public int MessageTextHeight { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public MessagePageLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Mode 2 picks the 256-wide message sizes; any other mode value gets the 200-wide
            // ones, so there is no error for an unexpected mode.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                // All four sizes come from the same screen class, so a message page never mixes
                // button and text sizes from two screen widths.
                MessageButtonWidth = Screen256X64.MessageButtonWidth;
                MessageButtonHeight = Screen256X64.MessageButtonHeight;
                MessageTextWidth = Screen256X64.MessageTextWidth;
                MessageTextHeight = Screen256X64.MessageTextHeight;
            }
            else
            {
                MessageButtonWidth = Screen200X64.MessageButtonWidth;
                MessageButtonHeight = Screen200X64.MessageButtonHeight;
                MessageTextWidth = Screen200X64.MessageTextWidth;
                MessageTextHeight = Screen200X64.MessageTextHeight;
            }
        }
    }
}
