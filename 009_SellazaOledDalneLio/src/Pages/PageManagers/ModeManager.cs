namespace Sellaza.OledDalneLio.Pages.PageManagers {
    using System;
    using System.Drawing;
    using Controls;
    using SysConfigInterface;
    using Interfaces;
    using System.Collections.Generic;

    /// <summary>
    /// Mode manager.
    /// </summary>
    public class ModeManager : IPage {
        private readonly int _screenMode;

        private readonly ISystemConfigProvider _provider;
        /// <summary>
        /// Starts as the provider's current info. CreateModeSetupPage replaces it each time the
        /// setup page opens.
        /// </summary>
        private ModeInfo _currentsessionInfo;
        private readonly Func<bool> _backHandler;
        private readonly Func<bool> _saveHandler;
        private readonly Func<bool> _startHandler;
        private readonly Func<bool> _closeHandler;

        /// <summary>
        /// Gets the focused page.
        /// </summary>
        /// <value>The focused page.</value>
        public IPage FocusedPage { get; set; }
        /// <summary>
        /// Gets the focus index.
        /// </summary>
        /// <value>The focus index.</value>
        public int FocusIndex { get; set; } = 1;
        /// <summary>
        /// Initializes a new instance of the <see cref="ModeManager"/> class.
        /// </summary>
        /// <param name="config">Spec.</param>
        /// <param name="screenMode">Screen mode.</param>
        /// <param name="startHandler">Start handler.</param>
        /// <param name="closeHandler">Close handler.</param>
        /// <param name="backHandler">Back handler.</param>
        /// <param name="saveHandler">Save handler.</param>
        public ModeManager(ISystemConfigProvider config, int screenMode,
            Func<bool> startHandler, Func<bool> closeHandler, Func<bool> backHandler, Func<bool> saveHandler) {
            _screenMode = screenMode;
            _provider = config;
            _currentsessionInfo = config.CurModeInfo;
            _backHandler = backHandler;
            _saveHandler = saveHandler;
            _startHandler = startHandler;
            _closeHandler = closeHandler;
            var page = CreateModeMenuPage();
            // Starts the menu cursor at the first item, using the default value of 1.
            page.FocusIndex = FocusIndex;
            FocusedPage = page;
        }

        /// <summary>
        /// Creates the mode menu page.
        /// </summary>
        /// <returns>The mode menu page.</returns>
        public MenuPage CreateModeMenuPage() {
            var header = "MODE";
            // The label order here sets the menu order: START, CLOSE, then SETUP.
            var menuItems = new Dictionary<string, Func<bool>> {
                {"START PB", () => StartPB()}, {"CLOSE PB", () => ClosePB()}, {"SETUP", ModeSetupPressed}
            };

            return new MenuPage(_screenMode, header, BacktoMainMenu, menuItems);
        }
        /// <summary>
        /// Closes the PB.
        /// </summary>
        /// <returns><c>true</c>, if PB was closed, <c>false</c> otherwise.</returns>
        private bool ClosePB() {
            _closeHandler.Invoke();
            return true;
        }
        /// <summary>
        /// Starts the PB.
        /// </summary>
        /// <returns><c>true</c>, if PB was started, <c>false</c> otherwise.</returns>
        private bool StartPB() {
            // The version is required before starting, so an empty or null version shows a message
            // and does not start playback.
            if (string.IsNullOrEmpty(_provider.GetCurrentVersion())) {
                FocusedPage = CreateMessagePage("Can't start without version. Please set Version first.");
                return true;
            }
            
            // A version containing "Manager" is refused when GetMode returns false.
            if (!_provider.GetMode() && _provider.GetCurrentVersion().
                                     IndexOf("Manager", StringComparison.OrdinalIgnoreCase) >= 0) {
                FocusedPage = CreateMessagePage("Client not Supported");
            } else {
                _startHandler.Invoke();
            }
            
            return true;
        }
         /// <summary>
        /// Creates the message page.
        /// </summary>
        /// <returns>The message page.</returns>
        /// <param name="msg">Message.</param>
        private MessagePage CreateMessagePage(string msg) {
            // The message page's back action rebuilds the MODE menu.
            return new MessagePage(_screenMode, msg, BackFromMsg);
        }
        /// <summary>
        /// Backs from message.
        /// </summary>
        /// <returns><c>true</c>, if from message was backed, <c>false</c> otherwise.</returns>
        private bool BackFromMsg() {
            FocusedPage = CreateModeMenuPage();
            return true;
        }

        /// <summary>
        /// Backs to main menu.
        /// </summary>
        /// <returns><c>true</c>, if to main menu was backed, <c>false</c> otherwise.</returns>
        private bool BacktoMainMenu() {
            FocusedPage.FocusIndex = 1;
            _backHandler.Invoke();
            return true;
        }
        /// <summary>
        /// Modes the setup pressed.
        /// </summary>
        /// <returns><c>true</c>, if setup pressed was modesed, <c>false</c> otherwise.</returns>
        private bool ModeSetupPressed() {
            FocusedPage = CreateModeSetupPage();
            FocusedPage.FocusIndex = FocusIndex;
            return true;
        }
        /// <summary>
        /// Creates the mode setup page.
        /// </summary>
        /// <returns>The mode setup page.</returns>
        public ModeSetupPage CreateModeSetupPage() {
            var header = "MODE SETUP";
            var versions = _provider.GetAvailableVersions();
            // Gets fresh info on every entry, so edits from an earlier unsaved visit are dropped.
            _currentsessionInfo = _provider.GetCurrentModeInfo();

            return new ModeSetupPage(_screenMode, header, _currentsessionInfo, versions, VersionSelected, DomainSelected, SetMasterMode, BackPressed, SaveMode);
        }

        /// <summary>
        /// Saves the mode.
        /// </summary>
        /// <returns><c>true</c>, if mode was saved, <c>false</c> otherwise.</returns>
        private bool SaveMode() {
            // The provider's info is replaced only when a version, domain or master mode was
            // chosen.
            if (_currentsessionInfo.IsUpdated) {
                _provider.CurModeInfo = _currentsessionInfo;
            }
            // This flag is set on whichever info the provider now holds, even when nothing was
            // edited.
            _provider.CurModeInfo.IsUpdated = true;
            _saveHandler.Invoke();
            FocusedPage = CreateModeMenuPage();
            FocusedPage.FocusIndex = FocusIndex;
        
            return true;
        }
        /// <summary>
        /// Sets the master mode.
        /// </summary>
        /// <param name="index">Index.</param>
        private void SetMasterMode(int index) {
            // Index 0 sets master off; any other index turns it on.
            _currentsessionInfo.IsMaster = (index != 0);
            _currentsessionInfo.IsUpdated = true;
        }
        /// <summary>
        /// Versions the selected.
        /// </summary>
        private void VersionSelected() {
            // Assumes the focused control is a PbList; any other control type throws
            // InvalidCastException.
            var list = (PbList) FocusedPage.GetFocusedControl();
            _currentsessionInfo.Version = list.ValueText;
            _currentsessionInfo.IsUpdated = true;
        }
        /// <summary>
        /// Domains the selected.
        /// </summary>
        private void DomainSelected() {
            var list = (PbList) FocusedPage.GetFocusedControl();
            _currentsessionInfo.Domain = list.ValueText;
            _currentsessionInfo.IsUpdated = true;
        }
        /// <summary>
        /// Backs the pressed.
        /// </summary>
        /// <returns><c>true</c>, if pressed was backed, <c>false</c> otherwise.</returns>
        private bool BackPressed() {
            FocusedPage = CreateModeMenuPage();
            FocusedPage.FocusIndex = FocusIndex;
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
        /// Press the event handler.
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

        /// <summary>
        /// ModeManager needs to be reset.
        /// </summary>
        public void ResetPage() {
            FocusedPage = CreateModeMenuPage();
            FocusedPage.FocusIndex = 1;
        }
    }
}
