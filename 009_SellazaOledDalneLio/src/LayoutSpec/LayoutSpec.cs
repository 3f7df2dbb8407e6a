namespace Sellaza.OledDalneLio.LayoutSpec {
    using Constants;
    using Enums;


    /// <summary>
    /// Base set of sizes for both screens. Subclasses add page-specific sizes, using the same rule
    /// of mode 2 versus everything else.
    /// </summary>
    public class LayoutSpec {
        /// <summary>
        /// Gets or sets the width of the screen.
        /// </summary>
        /// <value>The width of the screen.</value>
        public int ScreenWidth { get; set; }

        /// <summary>
        /// Gets or sets the height of the screen.
        /// </summary>
        /// <value>The height of the screen.</value>
        public int ScreenHeight { get; set; }

        /// <summary>
        /// Gets or sets the size of the font.
        /// </summary>
        /// <value>The size of the font.</value>
        public int FontSize { get; set; }

        /// <summary>
        /// Gets or sets the size of the list font.
        /// </summary>
        /// <value>The size of the list font.</value>
        public int ListFontSize { get; set; }

        /// <summary>
        /// Gets or sets the header fontsize.
        /// </summary>
        /// <value>The header fontsize.</value>
        public int HeaderFontsize { get; set; }

        /// <summary>
        /// Gets or sets the height of the menu button.
        /// </summary>
        /// <value>The height of the menu button.</value>
        public int MenuButtonHeight { get; set; }

        /// <summary>
        /// Gets or sets the height of the label.
        /// </summary>
        /// <value>The height of the label.</value>
        public int LabelHeight { get; set; }

        /// <summary>
        /// Gets or sets the padding.
        /// </summary>
        /// <value>The padding.</value>
        public int Padding { get; set; }

        /// <summary>
        /// Gets or sets the small padding.
        /// </summary>
        /// <value>The small padding.</value>
        public int SmallPadding { get; set; }

        /// <summary>
        /// Gets or sets the big padding.
        /// </summary>
        /// <value>The big padding.</value>
        public int BigPadding { get; set; }

        /// <summary>
        /// Gets or sets the width of the nav button.
        /// </summary>
        /// <value>The width of the nav button.</value>
        public int NavButtonWidth { get; set; }

        /// <summary>
        /// Gets or sets the height of the nav button.
        /// </summary>
        /// <value>The height of the nav button.</value>
        public int NavButtonHeight { get; set; }

        /// <summary>
        /// Gets or sets the width of the slider.
        /// </summary>
        /// <value>The width of the slider.</value>
        public int SliderWidth { get; set; }

        /// <summary>
        /// Gets or sets the height of the slider.
        /// </summary>
        /// <value>The height of the slider.</value>
        public int SliderHeight { get; set; }
        
        /// <summary>
        /// Gets or sets the radius of the radio button.
        /// </summary>
        /// <value>The radius of the radio button.</value>
        public int RadioButtonRadius { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="LayoutSpec"/> class.
        /// </summary>
        public LayoutSpec(int screenMode) {
            // Only mode 2 selects 256x64; every other value, including unknown modes, gets 200x64.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64) {
                ScreenWidth = Screen256X64.ScreenWidth;
                ScreenHeight = Screen256X64.ScreenHeight;
                HeaderFontsize = Screen256X64.HeaderFontSize;
                FontSize = Screen256X64.FontSize;
                ListFontSize = Screen256X64.ListFontSize;
                MenuButtonHeight = Screen256X64.MenuButtonHeight;
                LabelHeight = Screen256X64.LabelHeight;
                BigPadding = Screen256X64.BigPadding;
                Padding = Screen256X64.Padding;
                SmallPadding = Screen256X64.SmallPadding;
                NavButtonWidth = Screen256X64.NavButtonWidth;
                // The nav button height comes from the MenuNavHeight constant, not from a
                // separately named nav button height.
                NavButtonHeight = Screen256X64.MenuNavHeight;
                SliderWidth = Screen256X64.SliderWidth;
                SliderHeight = Screen256X64.SliderHeight;
                RadioButtonRadius = Screen256X64.RadioButtonRadius;
            } else {
                ScreenWidth = Screen200X64.ScreenWidth;
                ScreenHeight = Screen200X64.ScreenHeight;
                HeaderFontsize = Screen200X64.HeaderFontSize;
                FontSize = Screen200X64.FontSize;
                ListFontSize = Screen200X64.ListFontSize;
                MenuButtonHeight = Screen200X64.MenuButtonHeight;
                LabelHeight = Screen200X64.LabelHeight;
                BigPadding = Screen200X64.BigPadding;
                Padding = Screen200X64.Padding;
                SmallPadding = Screen200X64.SmallPadding;
                NavButtonWidth = Screen200X64.NavButtonWidth;
                NavButtonHeight = Screen200X64.MenuNavHeight;
                SliderWidth = Screen200X64.SliderWidth;
                SliderHeight = Screen200X64.SliderHeight;
                RadioButtonRadius = Screen200X64.RadioButtonRadius;
            }
        }
    }
}
