using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// Network setup page layout specification class
    /// </summary>
    public class NetworkSetupLayoutSpec : LayoutSpec
    {
        /// <summary>
        /// Network Label Width
        /// </summary>
        public int NetworkLabelWidth { get; private set; }

        /// <summary>
        /// Network sub label width
        /// </summary>
        public int NetworkSubLabelWidth { get; private set; }

        /// <summary>
        /// Network label height
        /// </summary>
        public int NetworkLabelHeight { get; private set; }

        /// <summary>
        /// Network label value width
        /// </summary>
        public int NetworkLabelValueWidth { get; private set; }

        /// <summary>
        /// Network IP label width
        /// </summary>
        public int NetworkIpLabelWidth { get; private set; }

        /// <summary>
        /// Network list width
        /// </summary>
        public int NetworkListWidth { get; private set; }

        /// <summary>
        /// Network control height
        /// </summary>
        public int NetworkControlHeight { get; private set; }

        /// <summary>
        /// Network combo list width
        /// </summary>
        public int NetworkComboListWidth { get; private set; }

        /// <summary>
        /// Network radio button width
        /// </summary>
        public int NetworkRadioButtonWidth { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public NetworkSetupLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Mode 2 selects the 256-wide sizes and every other value the 200-wide ones. Each
            // branch has to assign all nine properties, because any property it skips stays 0 and
            // that control would be drawn with no width or height.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                NetworkLabelWidth = Screen256X64.NetworkLabelWidth;
                NetworkSubLabelWidth = Screen256X64.NetworkSubLabelWidth;
                NetworkLabelHeight = Screen256X64.NetworkLabelHeight;
                NetworkLabelValueWidth = Screen256X64.NetworkLabelValueWidth;
                NetworkIpLabelWidth = Screen256X64.NetworkIpLabelWidth;
                NetworkListWidth = Screen256X64.NetworkListWidth;
                // The combo list width is set separately from the plain list width, because a
                // combo list splits its width among its sub lists and separators.
                NetworkComboListWidth = Screen256X64.NetworkComboListWidth;
                NetworkControlHeight = Screen256X64.NetworkControlHeight;
                NetworkRadioButtonWidth = Screen256X64.NetworkRadioButtonWidth;
            }
            else
            {
                NetworkLabelWidth = Screen200X64.NetworkLabelWidth;
                NetworkSubLabelWidth = Screen200X64.NetworkSubLabelWidth;
                NetworkLabelHeight = Screen200X64.NetworkLabelHeight;
                NetworkLabelValueWidth = Screen200X64.NetworkLabelValueWidth;
                NetworkIpLabelWidth = Screen200X64.NetworkIpLabelWidth;
                NetworkListWidth = Screen200X64.NetworkListWidth;
                NetworkComboListWidth = Screen200X64.NetworkComboListWidth;
                NetworkControlHeight = Screen200X64.NetworkControlHeight;
                NetworkRadioButtonWidth = Screen200X64.NetworkRadioButtonWidth;
            }
        }
    }
}
