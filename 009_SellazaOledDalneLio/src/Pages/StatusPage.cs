namespace Sellaza.OledDalneLio.Pages {
    using System;
    using System.Drawing;
    using LayoutSpec;
    using SysConfigInterface;
    using Controls;
    using Constants;
    using Interfaces;
    using Enums;

    /// <summary>
    /// Status page showing network, host, output and disk information.
    /// </summary>
    public class StatusPage : IPage {
        /// <summary>
        /// Built once per instance from the screen mode; Paint reads all sizes from it.
        /// </summary>
        private readonly StatusPageLayoutSpec _spec;
        /// <summary>
        /// Filled by both non-default constructors; Paint and GetStatusFieldValues index into it
        /// directly.
        /// </summary>
        private readonly PbLabel[] _pbLabel;
        private readonly Func<bool> _pressHandler;
        private readonly ISystemConfigProvider _provider;
        /// <summary>
        /// Set only by the label-array constructor, whose labels Paint draws.
        /// </summary>
        internal PbLabel[] Labels { get; set; }

        /// <summary>
        /// Gets or sets whether the last event was handled.
        /// </summary>
        public bool IsHandled { get; set; }

        public int FocusIndex { get; set; }

        /// <summary>
        /// Leaves every field null, so Paint or Press on this instance would fail.
        /// </summary>
        public StatusPage() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="StatusPage"/> class.
        /// </summary>
        /// <param name="provider">Provider.</param>
        /// <param name="screenMode">Screen mode.</param>
        /// <param name="pairs">Pairs.</param>
        /// <param name="pressHandler">Press handler.</param>
        public StatusPage(ISystemConfigProvider provider, int screenMode, string[] pairs, Func<bool> pressHandler) {
            _provider = provider;
            // One label per entry in pairs; GetStatusFieldValues writes indices 0 to 9, so pairs
            // needs at least ten entries.
            _pbLabel = new PbLabel[pairs.Length];
            
            for (var i = 0; i < pairs.Length; i++) {
                _pbLabel[i] = new PbLabel(pairs[i]);
            }
            _pressHandler = pressHandler;
            _spec = new StatusPageLayoutSpec(screenMode);
        }
        
        /// <summary>
        /// This overload sets no provider; Paint draws the given labels as they are.
        /// </summary>
        public StatusPage(int screenMode, PbLabel[] textLabels, Func<bool> pressHandler) {
            Labels = textLabels;
            _pbLabel = textLabels;
            _pressHandler = pressHandler;
            _spec = new StatusPageLayoutSpec(screenMode);
        }

        /// <summary>
        /// Paint this instance.
        /// </summary>
        public Bitmap Paint() {
            var bitmap = new Bitmap(_spec.ScreenWidth, _spec.ScreenHeight);
            var pen = new Pen(Color.White, 1);
            var font = new Font(MenuCount.FontFamily, _spec.StatusPageFontSize);
            var startLocationX = 0;
            int startLocationY;
            var format = new StringFormat {
                Alignment = StringAlignment.Near,
                LineAlignment = StringAlignment.Near
            };
            // When a provider is set, values are refreshed from it on every paint, so the screen
            // always shows current state.
            if (_provider != null) {
                GetStatusFieldValues();
            }
            
            using (var g = Graphics.FromImage(bitmap)) {
                for (var i = 0; i < MenuCount.StatusMenuCount; i++) {
                    // Splits the labels into two columns. For a count of 10, (10 - 1) / 2 = 4, so
                    // indices 0 to 4 go left and 5 to 9 go right.
                    if (i > (MenuCount.StatusMenuCount - 1) / 2) {
                        // Restarts the right column at row 0: for i = 5 and a count of 10, 5 - 10
                        // / 2 = 0.
                        startLocationY = (i - MenuCount.StatusMenuCount / 2) * _spec.LabelHeight + _spec.SmallPadding;
                        _pbLabel[i].Draw(g, pen, font, format,
                            _spec.ScreenWidth / 2 - _spec.Padding - 1, startLocationY, _spec.StatusPageLabelWidth,
                            _spec.LabelHeight);
                    } else {
                        startLocationY = i * _spec.LabelHeight + _spec.SmallPadding;
                        _pbLabel[i].Draw(g, pen, font, format, startLocationX, startLocationY, _spec.StatusPageLabelWidth,
                            _spec.LabelHeight);
                    }   
                }
            }
            return bitmap;
        }

        /// <summary>
        /// Fixed slots: 0 to 3 are the four LAN adapters, 4 is the host name, 5 to 8 are outputs,
        /// and 9 is disk size.
        /// </summary>
        void GetStatusFieldValues() {
            var networkInfos = _provider.NetworkInfos;
            // Assumes the provider reports at least four adapters; fewer would throw an index
            // exception.
            for (var i = 0; i < 4; i++) {
                if (networkInfos[i].IsConnected) {
                    _pbLabel[i].ValueText = "Lan" + (i + 1).ToString() + ":" + networkInfos[i]?.Ipaddress ;
                } else {
                    _pbLabel[i].ValueText = "Lan" + (i + 1).ToString() + ":";
                }
            }
            // Refreshes output data before OutputInfos is read on the next line.
            _provider.GetAllOutputInfos();
            var outputinfos = _provider.OutputInfos;
            // In mosaic mode the four output slots show one combined resolution instead of one
            // line per port.
            if (_provider.IsMosaic()) {
                _pbLabel[(int)SatusPageEnum.OutPut1].ValueText = "All Output";
                _pbLabel[(int)SatusPageEnum.OutPut2].ValueText = _provider.GetCurrOutputInfo().Resolution;
                _pbLabel[(int)SatusPageEnum.OutPut3].ValueText = "In Mosaic Mode";
                _pbLabel[(int)SatusPageEnum.OutPut4].ValueText = "";
            } else {
                for (var i = 5; i < 9; i++) {
                    // Maps label slots 5 to 8 onto outputs 0 to 3, shown as Out1 to Out4.
                    _pbLabel[i].ValueText = "Out" + (i - 4).ToString() + ":" + outputinfos[i - 5];
                }
            }
            _pbLabel[4].ValueText = _provider.GetHostName();
            _pbLabel[(int)SatusPageEnum.DiskSize].ValueText = "Disk:" + _provider.GetDiskSize() + "GB";
        }

        /// <summary>
        /// Status page does not use left navigation.
        /// </summary>
        /// <returns><c>false</c>.</returns>
        public bool LeftNavigation() {
            return false;
        }

        public bool CheckEventHandler()
        {
            // Nothing on this page consumes events, so the flag is always cleared.
            IsHandled = false;
            return false;
        }

        /// <summary>
        /// Status page does not use right navigation.
        /// </summary>
        /// <returns><c>false</c>.</returns>
        bool IPage.RightNavigation() {
            return false;
        }

        /// <summary>
        /// Press the eventHanlder.
        /// </summary>
        /// <returns>The result of the press handler.</returns>
        public bool Press() {
            return _pressHandler.Invoke();
        }

        /// <summary>
        /// Status page has no focusable control.
        /// </summary>
        /// <returns><c>null</c>.</returns>
        public IControlable GetFocusedControl() {
            return null;
        }

        /// <summary>
        /// StatusPage does not need to be reset.
        /// </summary>
        public void ResetPage() { }
    }
}
