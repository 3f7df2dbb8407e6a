/*
 * Picks the network setup page's label, list and control sizes for the given screen mode, on top
 * of the shared sizes that the LayoutSpec base constructor sets first.
 */
namespace Sellaza.OledDalneLio.LayoutSpec {
    using Constants;
    using Enums;

    internal class ManualNetworkSetupLayoutSpec : LayoutSpec {
        /// <summary>
        /// Private setters keep these values fixed once the constructor has run.
        /// </summary>
        public int NetworkLabelWidth { get; private set; }

        public int NetworkLabelHeight { get; private set; }
        
        public int NetworkLabelValueWidth { get; private set; }

        public int NetworkIpLabelWidth { get; private set; }

        public int NetworkListWidth { get; private set; }

        public int NetworkControlHeight { get; private set; }

        public int NetworkComboListWidth { get; private set; }
        public ManualNetworkSetupLayoutSpec(int screenMode) : base(screenMode) {
            // Only the 256x64 mode is matched here; any other screenMode value, including an
            // unknown one, falls back to the 200x64 constants.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64) {
                NetworkLabelWidth = Screen256X64.NetworkLabelWidth;
                NetworkLabelHeight = Screen256X64.NetworkLabelHeight;
                NetworkLabelValueWidth = Screen256X64.NetworkLabelValueWidth;
                NetworkIpLabelWidth = Screen256X64.NetworkIpLabelWidth;
                NetworkListWidth = Screen256X64.NetworkListWidth;
                // These two come from the same constants that DnsGatewaySetupPageLayoutSpec uses,
                // so changing a constant resizes both pages.
                NetworkComboListWidth = Screen256X64.NetworkComboListWidth;
                NetworkControlHeight = Screen256X64.NetworkControlHeight;
                
            } else {
                NetworkLabelWidth = Screen200X64.NetworkLabelWidth;
                NetworkLabelHeight = Screen200X64.NetworkLabelHeight;
                NetworkLabelValueWidth = Screen200X64.NetworkLabelValueWidth;
                NetworkIpLabelWidth = Screen200X64.NetworkIpLabelWidth;
                NetworkListWidth = Screen200X64.NetworkListWidth;
                NetworkComboListWidth = Screen200X64.NetworkComboListWidth;
                NetworkControlHeight = Screen200X64.NetworkControlHeight;
            }
        }
    }
}
