namespace Sellaza.OledDalneLio.LayoutSpec {
    using Constants;
    using Enums;



    /// <summary>
    /// Main menu layout spec.
    /// </summary>
    public class MainMenuLayoutSpec : LayoutSpec{
        /// <summary>
        /// Gets the width of the main menu button.
        /// </summary>
        /// <value>The width of the main menu button.</value>
        public int MainMenuButtonWidth { get; private set; }

        /// <summary>
        /// Gets the height of the main menu button.
        /// </summary>
        /// <value>The height of the main menu button.</value>
        public int MainMenuButtonHeight { get; private set; }

        /// <summary>
        /// Gets the width of the main menu button margin.
        /// </summary>
        /// <value>The width of the main menu button margin.</value>
        public int MainMenuButtonMargin { get; private set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="MainMenuLayoutSpec"/> class.
        /// </summary>
        public MainMenuLayoutSpec(int screenMode) : base(screenMode) {
            // Mode 2 selects 256x64; any other value falls back to 200x64.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64) {
                MainMenuButtonWidth = Screen256X64.MainMenuButtonWidth;
                MainMenuButtonHeight = Screen256X64.MainMenuButtonHeight;
                // The margin comes from ButtonMargin on the 256x64 screen but from
                // MainMenuButtonMargin on the 200x64 screen.
                MainMenuButtonMargin = Screen256X64.ButtonMargin;
            } else {
                MainMenuButtonWidth = Screen200X64.MainMenuButtonWidth;
                MainMenuButtonHeight = Screen200X64.MainMenuButtonHeight;
                MainMenuButtonMargin = Screen200X64.MainMenuButtonMargin;
            }
        }
    }
}
