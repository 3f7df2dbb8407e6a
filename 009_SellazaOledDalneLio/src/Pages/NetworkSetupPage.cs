/*
 * Builds the setup screen for one network adapter from its address and mask strings, then draws
 * the controls in rows. The constructor turns a dotted address into one 0 to 255 list per part,
 * joined by a '.' combo list. It turns the mask into a prefix length by counting its set bits. The
 * radio buttons, address and prefix are kept in fields because PaintBody reads the mode choice on
 * every paint. It uses that choice to enable or disable the address and prefix controls. Controls
 * keeps the order back, mode, address, prefix, SAVE, and PaintBody draws SAVE by its index, 4.
 */
namespace Sellaza.OledDalneLio.Pages
{
    using System;
    using System.Drawing;
    using System.Linq;
    using System.Net;
    using Controls;
    using Interfaces;
    using LayoutSpec;

    /// <summary>
    /// Setup of one adapter: back, STATIC/DHCP (index 0 is static), the four address octets,
    /// the subnet prefix (8, 16 or 24) and SAVE. Each octet list reports its index when set.
    /// </summary>
    public class NetworkSetupPage : ControlPage
    {
        private readonly NetworkSetupLayoutSpec _spec;
        private readonly string _ipLabel;
        private readonly string _smLabel;
        /// <summary>
        /// Read on every paint to decide whether _ip and _subnet are enabled.
        /// </summary>
        private readonly PbRadioButtons _mode;
        private readonly PbComboList _ip;
        private readonly PbList _subnet;

        public NetworkSetupPage(int screenMode, string header, string ipLabel, string smLabel, bool isDhcp, string ip, string subnet,
            Func<bool> back, Action<int> setStaticOrDhcp, Action<int> setIpOctet, Action subnetSelected, Func<bool> save)
            : this(new NetworkSetupLayoutSpec(screenMode), header)
        {
            _ipLabel = ipLabel;
            _smLabel = smLabel;
            _mode = new PbRadioButtons(new[] { new PbCheckBox("STATIC"), new PbCheckBox("DHCP") }, setStaticOrDhcp)
            {
                // isDhcp true selects index 1, DHCP; false selects index 0, STATIC.
                SelectedIndex = isDhcp ? 1 : 0
            };
            var octetValues = Enumerable.Range(0, 256).Select(i => i.ToString()).ToArray();
            var octets = ip.Split('.').Select((value, index) =>
                new PbList(octetValues, () => setIpOctet(index)) { ValueText = value }).ToArray();
            _ip = new PbComboList(octets, '.');
            var prefix = IPAddress.Parse(subnet).GetAddressBytes()
                .Sum(b => Convert.ToString(b, 2).Count(c => c == '1')).ToString();
            _subnet = new PbList(new[] { "8", "16", "24" }, subnetSelected) { ValueText = prefix };
            Controls = new IControlable[] { new PbButton("", back), _mode, _ip, _subnet, new PbButton("SAVE", save) };
        }

        private NetworkSetupPage(NetworkSetupLayoutSpec spec, string header) : base(spec, header)
        {
            _spec = spec;
        }

        protected override void PaintBody(Graphics g, Pen pen, Font font, StringFormat format)
        {
            // Enabling is worked out again on every paint, so a new mode choice takes effect at
            // the next paint without any extra callback. Choosing DHCP, index 1, disables both the
            // address and the prefix.
            var isStatic = _mode.SelectedIndex == 0;
            _ip.IsEnabled = isStatic;
            _subnet.IsEnabled = isStatic;
            var row = _spec.NetworkLabelHeight + _spec.SmallPadding;
            var height = _spec.NetworkLabelHeight;
            Draw(_mode, g, pen, font, format, _spec.NetworkIpLabelWidth, row + _spec.RadioButtonRadius + 1, _spec.NetworkRadioButtonWidth, height);
            // Each row moves down by the control height plus SmallPadding plus 1.
            row += height + _spec.SmallPadding + 1;
            DrawLabel(g, _ipLabel, font, row, height);
            Draw(_ip, g, pen, font, format, _spec.NetworkIpLabelWidth + _spec.Padding, row, _spec.NetworkComboListWidth, height);
            row += height + _spec.SmallPadding + 1;
            DrawLabel(g, _smLabel, font, row, height);
            Draw(_subnet, g, pen, font, format, _spec.NetworkIpLabelWidth + _spec.Padding, row, _spec.NetworkListWidth, height);
            // SAVE sits on the prefix row, on the right, inset from the edge by
            // NetworkSubLabelWidth.
            Draw(Controls[4], g, pen, font, format, _spec.ScreenWidth - _spec.NetworkSubLabelWidth - _spec.NetworkLabelWidth, row,
                _spec.NetworkLabelWidth, height);
        }
    }
}
