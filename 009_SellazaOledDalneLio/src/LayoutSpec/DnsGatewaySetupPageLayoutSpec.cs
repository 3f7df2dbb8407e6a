namespace Sellaza.OledDalneLio.LayoutSpec {
    using Constants;
    using Enums;

    /// <summary>
    /// Dns gateway setup page layout spec.
    /// </summary>
    public class DnsGatewaySetupPageLayoutSpec : LayoutSpec {
        /// <summary>
        /// Gets the width of the network gateway label.
        /// </summary>
        /// <value>The width of the network gateway label.</value>
        public int NetworkGatewayLabelWidth { get; private set; }

        /// <summary>
        /// Gets the width of the network combo list.
        /// </summary>
        /// <value>The width of the network combo list.</value>
        public int NetworkComboListWidth { get; private set; }

        /// <summary>
        /// Gets the height of the network control.
        /// </summary>
        /// <value>The height of the network control.</value>
        public int NetworkControlHeight { get; private set; }

        /// <summary>
        /// Gets the width of the DNS button.
        /// </summary>
        /// <value>The width of the DNS button.</value>
        public int DNSButtonWidth { get; private set; }   

        /// <summary>
        /// Initializes a new instance of the <see cref="DnsGatewaySetupPageLayoutSpec"/> class.
        /// </summary>
        /// <param name="screenMode">Screen mode.</param>
        public DnsGatewaySetupPageLayoutSpec(int screenMode) : base(screenMode) {
            // Mode 2 selects the 256x64 sizes. Any other value, including unknown ones, gets the
            // 200x64 sizes.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64) {
                NetworkGatewayLabelWidth = Screen256X64.NetworkGatewayLabelWidth;
                NetworkComboListWidth = Screen256X64.NetworkComboListWidth;
                NetworkControlHeight = Screen256X64.NetworkControlHeight;
                DNSButtonWidth = Screen256X64.DnsButtonWidth;
            } else {
                NetworkGatewayLabelWidth = Screen200X64.NetworkGatewayLabelWidth;
                NetworkComboListWidth = Screen200X64.NetworkComboListWidth;
                NetworkControlHeight = Screen200X64.NetworkControlHeight;
                DNSButtonWidth = Screen200X64.DnsButtonWidth;
            }
        }
    }
}
