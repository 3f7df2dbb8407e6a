using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// Mode setup page layout specification class
    /// </summary>
    internal class ModeSetupLayoutSpec : LayoutSpec
    {
        /// <summary>
        /// Mode label width
        /// </summary>
        public int ModeLabelWidth { get; private set; }

        /// <summary>
        /// Mode list width
        /// </summary>
        public int ModeListWidth { get; private set; }

        /// <summary>
        /// Mode radio button width
        /// </summary>
        public int ModeRadioButtonWidth { get; private set; }

        /// <summary>
        /// Mode control height
        /// </summary>
        public int ModeControlHeight { get; private set; }

        /// <summary>
        /// Mode radio button height
        /// </summary>
        public int ModeRadioButtonHeight { get; private set; }

        /// <summary>
        /// Mode list height
        /// </summary>
        public int ModeListHeight { get; private set; }

        /// <summary>
        /// Mode list font size
        /// </summary>
        public int ModeListFont { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public ModeSetupLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Mode 2 selects the 256-wide sizes; any other value uses the 200-wide sizes. Both
            // branches must set all seven properties, because an unset int property stays 0.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                ModeLabelWidth = Screen256X64.ModeLabelWidth;
                ModeListWidth = Screen256X64.ModeListWidth;
                ModeRadioButtonWidth = Screen256X64.ModeRadioButtonWidth;
                ModeControlHeight = Screen256X64.ModeControlHeight;
                ModeRadioButtonHeight = Screen256X64.ModeRadioButtonHeight;
                ModeListHeight = Screen256X64.ModeListHeight;
                // The font size is chosen per screen width along with the list sizes, so text is
                // picked to fit the list height for that width.
                ModeListFont = Screen256X64.ModeListFontSize;
            }
            else
            {
                ModeLabelWidth = Screen200X64.ModeLabelWidth;
                ModeListWidth = Screen200X64.ModeListWidth;
                ModeRadioButtonWidth = Screen200X64.ModeRadioButtonWidth;
                ModeControlHeight = Screen200X64.ModeControlHeight;
                ModeRadioButtonHeight = Screen200X64.ModeRadioButtonHeight;
                ModeListHeight = Screen200X64.ModeListHeight;
                ModeListFont = Screen200X64.ModeListFontSize;
            }
        }
    }
}
