namespace Sellaza.OledDalneLio.LayoutSpec {
    using Constants;
    using Enums;

    /// <summary>
    /// Display settings spec.
    /// </summary>
    internal class DisplaySettingsLayoutSpec : LayoutSpec {
        /// <summary>
        /// Gets the width of the display label.
        /// </summary>
        /// <value>The width of the display label.</value>
        public int DisplayLabelWidth { get; private set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="DisplaySettingsLayoutSpec"/> class.
        /// </summary>
        /// <param name="screenMode">Screen mode.</param>
        public DisplaySettingsLayoutSpec(int screenMode) : base(screenMode) {
            // Mode 2 selects the 256x64 sizes; every other value falls back to 200x64.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64) {
                DisplayLabelWidth = Screen256X64.DisplayLabelWidth;
            } else {
                DisplayLabelWidth = Screen200X64.DisplayLabelWidth;
            }
        }
    }
}
