namespace Sellaza.OledDalneLio.Pages.PageManagers {
    using System;
    using System.Collections.Generic;
    using Controls;
    using System.Drawing;
    using SysConfigInterface;
    using Constants;
    using Interfaces;

    /// <summary>
    /// Output page manager.
    /// </summary>
    public class OutputManager : IPage{
        private readonly int _screenMode;
        private readonly IOutputConfig _outputConfig;
        private OutputInfo _currentsessionInfo;
        private readonly Func<bool> _backHandler;
        private readonly Func<bool> _saveHandler;
        /// <summary>
        /// The RESET menu item returns whatever this handler returns.
        /// </summary>
        private readonly Func<bool> _resetHandler;
        /// <summary>
        /// The is mosaic. Output config from spec.
        /// </summary>
        protected bool IsMosaic;
        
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
        /// Initializes a new instance of the <see cref="OutputManager"/> class.
        /// </summary>
        /// <param name="config">Output spec.</param>
        /// <param name="screenMode">Screen mode.</param>
        /// <param name="backHandler">Back handler.</param>
        /// <param name="saveHandler">Save handler.</param>
        /// <param name="resetHandeler">Reset handeler.</param>
        public OutputManager(IOutputConfig config, int screenMode, Func<bool> backHandler, Func<bool> saveHandler, Func<bool> resetHandeler) {
            _screenMode = screenMode;
            _outputConfig = config;
            // Placeholder only; CreateOutputSetupPage replaces it with the config's current info.
            _currentsessionInfo = new OutputInfo();
            _backHandler = backHandler;
            _saveHandler = saveHandler;
            _resetHandler = resetHandeler;
            FocusedPage = CreateOutputMenuPage();
        }
        /// <summary>
        /// Creates the output menu page.
        /// </summary>
        /// <returns>The output menu page.</returns>
        public MenuPage CreateOutputMenuPage() {
            var header = "OUTPUT";
            var menuItems = new Dictionary<string, Func<bool>>();
            menuItems.Add("SETUP", OutPutSetupPressed);
            menuItems.Add("RESET", () => _resetHandler.Invoke());
            return new MenuPage(_screenMode, header, BacktoMainMenu,  menuItems);
        }
        /// <summary>
        /// Creates the output setup page.
        /// </summary>
        /// <returns>The output setup page.</returns>
        public OutputSetupPage CreateOutputSetupPage() {
            var header = "OUTPUT";
            var setting = "RESOLUTION";
            // Re-initializes the config on each entry so the current info, resolutions and ports
            // are read fresh.
            _outputConfig.InitializeOutputConfig();
            _currentsessionInfo = _outputConfig.GetCurrOutputInfo();
            return new OutputSetupPage(_screenMode, header, setting, _currentsessionInfo, _outputConfig.GetAllAvailableResolutions(),
                _outputConfig.GetOutputPorts(),
                SetMosaicMode, SetOutputResolution, BackPressed, ResolutionSelection);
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
        /// Sets the mosaic mode.
        /// </summary>
        /// <param name="index">Index.</param>
        private void SetMosaicMode(int index) {
            // Index 0 means mosaic on; any other index means off.
            if (index == 0) {
                _currentsessionInfo.IsMosaic = true;
            } else {
                _currentsessionInfo.IsMosaic = false;
            }
            _currentsessionInfo.IsUpdated = true;
        }
        /// <summary>
        /// Outs the put setup pressed.
        /// </summary>
        /// <returns><c>true</c>, if put setup pressed was outed, <c>false</c> otherwise.</returns>
        private bool OutPutSetupPressed() {
            FocusedPage = CreateOutputSetupPage();
            return true;
        }
        /// <summary>
        /// Backs the pressed.
        /// </summary>
        /// <returns><c>true</c>, if pressed was backed, <c>false</c> otherwise.</returns>
        private bool BackPressed() {
            FocusedPage = CreateOutputMenuPage();
            return true;
        }
        /// <summary>
        /// Resolutions the selection.
        /// </summary>
        private void ResolutionSelection() {
            // Assumes the focused control is a PbList; any other control type throws
            // InvalidCastException.
            var list = (PbList) FocusedPage.GetFocusedControl();
            _currentsessionInfo.Resolution = list.ValueText;
            _currentsessionInfo.IsUpdated = true;
        }
        /// <summary>
        /// Sets the output resolution.
        /// </summary>
        /// <returns><c>true</c>, if output resolution was set, <c>false</c> otherwise.</returns>
        private bool SetOutputResolution() {
            // A resolution choice or a mosaic mode change sets IsUpdated, so either is written
            // to the config. The save handler still runs.
            if (_currentsessionInfo.IsUpdated) {
                _outputConfig.SetCurrOutputInfo(_currentsessionInfo.Resolution, _currentsessionInfo.IsMosaic);
            }
            _saveHandler.Invoke();
            FocusedPage = CreateOutputMenuPage();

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
        /// Press the button.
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
            FocusedPage = CreateOutputMenuPage();
            FocusedPage.FocusIndex = 1;
        }
    }
}
