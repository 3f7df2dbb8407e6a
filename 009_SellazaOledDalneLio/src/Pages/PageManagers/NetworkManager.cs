namespace Sellaza.OledDalneLio.Pages.PageManagers {
    using System;
    using System.Drawing;
    using System.Net;
    using Controls;
    using SysConfigInterface;
    using Interfaces;
    using System.Collections.Generic;

    /// <summary>
    /// Network setting menu page.
    /// </summary>
    public class NetworkManager : IPage {
        /// <summary>
        /// Passed to every child page so they all share one layout.
        /// </summary>
        private readonly int _screenMode;
        /// <summary>
        /// Selected adapter index; it stays -1 until an adapter is chosen, and SaveNetworkInfo
        /// writes to NetworkInfos at this index.
        /// </summary>
        private int _index;
        private readonly INetworkConfig _networkConfig;
        /// <summary>
        /// One shared editing buffer; the setup page callbacks change it in place until it is
        /// saved.
        /// </summary>
        private readonly NetworkInfo _currentsessionInfo;
        private IPAddress _ip;
        private readonly Func<bool> _backHandler;
        private readonly Func<bool> _saveHandler;

        /// <summary>
        /// Gets the focused page.
        /// </summary>
        /// <value>The focused page.</value>
        public IPage FocusedPage { get; set; }

        /// <summary>
        /// Gets or sets the focus index.
        /// </summary>
        /// <value>The focus index.</value>
        public int FocusIndex { get; set; } = 1;
        /// <summary>
        /// Initializes a new instance of the <see cref="NetworkManager"/> class.
        /// </summary>
        /// <param name="config">Network config.</param>
        /// <param name="screenMode">Screen mode.</param>
        /// <param name="backHandler">Back handler.</param>
        /// <param name="saveHandler">Save handler.</param>
        public NetworkManager(INetworkConfig config, int screenMode, Func<bool> backHandler, Func<bool> saveHandler) {
            // Marks that no adapter has been chosen yet.
            _index = -1;
            _screenMode = screenMode;
            // Placeholder addresses; they are overwritten when an adapter is selected.
            _currentsessionInfo = new NetworkInfo(
                IPAddress.Parse("0.0.0.0"),
                IPAddress.Parse("0.0.0.0"),
                IPAddress.Parse("0.0.0.0"),
                IPAddress.Parse("0.0.0.0"));
            _ip = _currentsessionInfo.Ipaddress;
            _networkConfig = config;
            _backHandler = backHandler;
            _saveHandler = saveHandler;
            FocusedPage = CreateNetworkMenuPage();
        }

        /// <summary>
        /// Creates the network menu page.
        /// </summary>
        /// <returns>The network menu page.</returns>
        private MenuPage CreateNetworkMenuPage() {
            // Returns a closure for each index, so every menu item keeps its own adapter index.
            Func<bool> NetworkSelection(int index) => () => NetworkSelected(index);
            var header = "NETWORK";
            var menuItems = new Dictionary<string, Func<bool>>();
            var networkInfos = _networkConfig.NetworkInfos;
            for (var i = 0; i < networkInfos.Length; i++) {
                // Only adapters whose name starts with "Lan" are listed. The label uses the
                // position i + 1 in the full array, so skipped adapters leave gaps in the
                // numbering.
                if (networkInfos[i].AdapterName.IndexOf("Lan", StringComparison.OrdinalIgnoreCase) == 0) {
                    // Dictionary.Add throws on a duplicate key, but i is unique in this loop, so
                    // each label is different.
                    menuItems.Add("LAN" + (i + 1).ToString(), NetworkSelection(i));
                }
            }
            return new MenuPage(_screenMode, header, BackToMainMenu, menuItems);
        }

        /// <summary>
        /// Backs to main menu.
        /// </summary>
        /// <returns><c>true</c>, if to main menu was backed, <c>false</c> otherwise.</returns>
        private bool BackToMainMenu() {
            // Resets the menu cursor before leaving, so the next visit starts at the first item.
            FocusedPage.FocusIndex = 1;
            _backHandler.Invoke();
            return true;
        }

        /// <summary>
        /// Creates the network setup page.
        /// </summary>
        /// <returns>The network setup page.</returns>
        /// <param name="adapterName">Adapter Name.</param>
        /// <param name="ip">Ip.</param>
        /// <param name="subnet">SubnetMask.</param>
        /// <param name="isDhcp">If set to <c>true</c> is dhcp.</param>
        private NetworkSetupPage CreateNetworkSetupPage(string adapterName, IPAddress ip, IPAddress subnet, bool isDhcp) {
            _currentsessionInfo.AdapterName = adapterName;
            _currentsessionInfo.IsDHCP = isDhcp;
            _currentsessionInfo.SubnetMask = subnet;
            if (isDhcp) {
                // When DHCP is on, the buffer gets this fixed address instead of the adapter's own
                // address.
                _currentsessionInfo.Ipaddress = IPAddress.Parse("2.0.0.1");
            } else {
                _currentsessionInfo.Ipaddress = ip;
            }
            var header = "NETWORK SETUP";
            var ipLabel = "IP : ";
            var subnetLabel = "SM : ";
            return new NetworkSetupPage(_screenMode, header, ipLabel, subnetLabel, isDhcp, _currentsessionInfo.Ipaddress.ToString(), subnet.ToString(),
                                    NetworkSetupBackPressed, SetStaticIp, SetIp, SubnetSelected, SaveNetworkInfo);
        }

        /// <summary>
        /// Sets the static ip.
        /// </summary>
        /// <param name="index">Index.</param>
        private void SetStaticIp(int index) {
            // Index 0 sets DHCP off; any other index turns it on.
            _currentsessionInfo.IsDHCP = (index != 0);
        }
        /// <summary>
        /// Saves the network info.
        /// </summary>
        /// <returns><c>true</c>, if network info was saved, <c>false</c> otherwise.</returns>
        private bool SaveNetworkInfo() {
            // The current info and the array slot get a copy of the edit buffer, so editing the
            // next adapter does not change the saved one.
            _networkConfig.CurrNetworkInfo = _currentsessionInfo.Copy();
            _networkConfig.NetworkInfos[_index] = _networkConfig.CurrNetworkInfo;
            _saveHandler.Invoke();
            // Rebuilds the menu so the adapter list reflects the saved state.
            FocusedPage = CreateNetworkMenuPage();
            return true;
        }
        /// <summary>
        /// Subnets the selected.
        /// </summary>
        private void SubnetSelected() {
            // Assumes the focused control is a PbList; any other control type throws
            // InvalidCastException.
            var list = (PbList) FocusedPage.GetFocusedControl();
            // Prefix lengths 8, 16 and 24 map to masks. Any other value gives 0.0.0.0.
            if (list.ValueText.Equals("8")) {
                _currentsessionInfo.SubnetMask = IPAddress.Parse("255.0.0.0");
            } else if (list.ValueText.Equals("16")) {
                _currentsessionInfo.SubnetMask = IPAddress.Parse("255.255.0.0");
            } else if (list.ValueText.Equals("24")) {
                _currentsessionInfo.SubnetMask = IPAddress.Parse("255.255.255.0");
            } else {
                _currentsessionInfo.SubnetMask = IPAddress.Parse("0.0.0.0");
            }
        }
        /// <summary>
        /// Sets the ip.
        /// </summary>
        /// <param name="index">Index.</param>
        private void SetIp(int index) {
            var list = (PbList) FocusedPage.GetFocusedControl();
            // Reads from the buffer rather than from _ip, so edits made earlier to other octets
            // are kept.
            _ip = _currentsessionInfo.Ipaddress;
            var octets = _ip.ToString().Split('.');
            octets[index] = list.ValueText;
            // IPAddress.Parse throws if the chosen value is not a valid octet.
            _ip = IPAddress.Parse(octets[0] + "." + octets[1] + "." + octets[2] + "." + octets[3]);
            _currentsessionInfo.Ipaddress = _ip;
        }
        /// <summary>
        /// Networks the setup back pressed.
        /// </summary>
        /// <returns><c>true</c>, if setup back pressed was networked, <c>false</c> otherwise.</returns>
        private bool NetworkSetupBackPressed() {
            // Discards unsaved edits in the buffer only in the sense that they are no longer
            // shown; the buffer object itself is not cleared.
            FocusedPage = CreateNetworkMenuPage();
            FocusedPage.FocusIndex = 1;
            return true;
        }
        /// <summary>
        /// Networks the selected.
        /// </summary>
        /// <returns><c>true</c>, if selected was networked, <c>false</c> otherwise.</returns>
        /// <param name="index">Index.</param>
        private bool NetworkSelected(int index) {
            _index = index;
            _networkConfig.CurrNetworkInfo =  _networkConfig.GetCurrentAdapterInfo(_index);
            FocusedPage = CreateNetworkSetupPage(_networkConfig.CurrNetworkInfo.AdapterName, _networkConfig.CurrNetworkInfo.Ipaddress,
                _networkConfig.CurrNetworkInfo.SubnetMask, _networkConfig.CurrNetworkInfo.IsDHCP);
            
            return true;
        }

        /// <summary>
        /// Paint this instance.
        /// </summary>
        public Bitmap Paint() {
            return FocusedPage.Paint();
        }
        /// <summary>
        /// Lefts the navigation.
        /// </summary>
        /// <returns><c>true</c>, if navigation was lefted, <c>false</c> otherwise.</returns>
        public bool LeftNavigation() {
            return FocusedPage.LeftNavigation();
        }
        /// <summary>
        /// Rights the navigation.
        /// </summary>
        /// <returns><c>true</c>, if navigation was righted, <c>false</c> otherwise.</returns>
        public bool RightNavigation() {
            return FocusedPage.RightNavigation();
        }
        /// <summary>
        /// Press the eventHanlder.
        /// </summary>
        /// <returns>The result of the focused page's press.</returns>
        public bool Press() {
            return FocusedPage.Press();
        }

        /// <summary>
        /// Gets the focused control.
        /// </summary>
        /// <returns>The focused control.</returns>
        public IControlable GetFocusedControl() {
            return FocusedPage.GetFocusedControl();
        }

        public void ResetPage() {
            FocusedPage = CreateNetworkMenuPage();
            FocusedPage.FocusIndex = 1;
        }
    }
}
