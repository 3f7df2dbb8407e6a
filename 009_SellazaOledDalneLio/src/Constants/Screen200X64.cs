/*
 * Gives pixel widths, heights and paddings, and font sizes, for laying out pages on a 200 by 64
 * screen. Each is a get-only static property with an initializer, set once when the type is first
 * used and never reassigned. Screen256X64 exposes the same property names with its own values,
 * except MainMenuButtonMargin, which exists only here. This class is internal, while Screen256X64
 * is public.
 */
namespace Sellaza.OledDalneLio.Constants
{
    internal class Screen200X64
    {
        /// <summary>
        /// Whole drawing area, 200 by 64 pixels; Screen256X64 keeps the 64 px height and widens to
        /// 256.
        /// </summary>
        public static int ScreenWidth { get; } = 200;

        public static int ScreenHeight { get; } = 64;

        public static int MessageButtonWidth { get; } = 45;

        public static int MessageButtonHeight { get; } = 15;

        /// <summary>
        /// 160 px of text leaves 40 of the 200 px width, and 35 px of text height plus a 15 px
        /// MessageButtonHeight uses 50 of the 64 px.
        /// </summary>
        public static int MessageTextWidth { get; } = 160;

        public static int MessageTextHeight { get; } = 35;

        public static int HeaderLabelHeight { get; } = 10;

        public static int ButtonMargin { get; } = 4;

        /// <summary>
        /// Has no counterpart in Screen256X64, which offers only ButtonMargin, so code that reads
        /// this member has no 256 px equivalent.
        /// </summary>
        public static int MainMenuButtonMargin { get; } = 10;

        public static int MainMenuButtonWidth { get; } = 53;

        public static int MainMenuButtonHeight { get; } = 15;

        public static int MenuButtonWidth { get; } = 54;

        public static int MenuButtonHeight { get; } = 15;

        public static int ScrollMainMenuButtonWidth { get; } = 50;

        /// <summary>
        /// Three of these, the value of MenuCount.ScrollMenuItemCount, would take 3 x 57 = 171 px
        /// of the 200 px width, and their 45 px height leaves 19 of the 64 px.
        /// </summary>
        public static int ScrollMenuButtonWidth { get; } = 57;

        public static int ScrollMenuButtonHeight { get; } = 45;

        public static int MenuNavWidth { get; } = 15;

        public static int MenuNavHeight { get; } = 15;

        public static int LabelHeight { get; } = 12;

        public static int NavButtonWidth { get; } = 15;

        /// <summary>
        /// Named OkButtonWiidth, with the same spelling in Screen256X64; OutputPortwidth below
        /// likewise keeps its lowercase w in both classes.
        /// </summary>
        public static int OkButtonWiidth { get; } = 15;

        public static int SliderWidth { get; } = 100;

        public static int SliderHeight { get; } = 5;

        public static int RadioButtonRadius { get; } = 5;

        public static int StatusPageLabelWidth { get; } = 115;

        public static int PatternListWidth { get; } = 110;

        public static int PatternComboListWidth { get; } = 100;

        public static int PatternLabelWidth { get; } = 45;

        public static int PatternButtonWidth { get; } = 15;

        public static int PatternControlHeight { get; } = 20;

        public static int NetworkListWidth { get; } = 32;

        public static int NetworkComboListWidth { get; } = 96;

        public static int NetworkLabelWidth { get; } = 50;

        public static int NetworkSubLabelWidth { get; } = 20;

        public static int NetworkLabelValueWidth { get; } = 90;

        public static int NetworkIpLabelWidth { get; } = 20;

        public static int NetworkGatewayLabelWidth { get; } = 55;

        public static int NetworkLabelHeight { get; } = 12;

        public static int NetworkButtonWidth { get; } = 30;

        public static int NetworkControlHeight { get; } = 20;

        public static int NetworkRadioButtonWidth { get; } = 160;

        public static int NetworkSummaryButtonWidth { get; } = 60;

        public static int NetworkSummaryButtonHeight { get; } = 15;

        public static int NetworkSummaryLabelWidth { get; } = 55;

        public static int NetworkSummaryValueLabelWidth { get; } = 110;

        public static int NetworkPageBackButtonWidth { get; } = 10;

        public static int NetworkPageBackButtonHeight { get; } = 10;

        public static int DnsButtonWidth { get; } = 20;

        public static int OutputListWidth { get; } = 120;

        public static int OutputComboListWidth { get; } = 60;

        public static int OutputLabelWidth { get; } = 75;

        public static int OutputLabelHeight { get; } = 12;

        public static int OutputButtonWidth { get; } = 30;

        public static int OutputRadioButtonWidth { get; } = 150;

        public static int OutputControlHeight { get; } = 15;

        public static int OutputPortPanelWidth { get; } = 25;

        /// <summary>
        /// A 36 px tall panel against 8 px port squares: four ports stacked would use 32 px,
        /// leaving 4.
        /// </summary>
        public static int OutputPortPanelHeight { get; } = 36;

        public static int OutputPortwidth { get; } = 8;

        public static int OutputPortHeight { get; } = 8;

        public static int PlayBackComboListWidth { get; } = 100;

        public static int PlayBackListWidth { get; } = 100;

        public static int PlayBackLabelWidth { get; } = 60;

        public static int PlayBackButtonWidth { get; } = 34;

        public static int PlayBackControlHeight { get; } = 15;

        public static int DisplayLabelWidth { get; } = 70;

        public static int DisplaySliderWidth { get; } = 100;

        public static int ModeListWidth { get; } = 148;

        public static int ModeLabelWidth { get; } = 47;

        public static int ModeRadioButtonWidth { get; } = 150;

        public static int ModeControlHeight { get; } = 14;

        public static int ModeRadioButtonHeight { get; } = 15;

        public static int ModeListHeight { get; } = 14;

        /// <summary>
        /// Padding steps of 10, 5 and 2 px, the same three values as in Screen256X64.
        /// </summary>
        public static int BigPadding { get; } = 10;

        public static int Padding { get; } = 5;

        public static int SmallPadding { get; } = 2;

        /// <summary>
        /// All font sizes are 7 except ModeListFontSize, which is 6, and Screen256X64 repeats them,
        /// so text size stays the same in both layouts.
        /// </summary>
        public static int FontSize { get; } = 7;

        public static int ListFontSize { get; } = 7;

        public static int StatusFontSize { get; } = 7;

        public static int ModeListFontSize { get; } = 6;

        public static int HeaderFontSize { get; } = 7;

        public static int OutputCheckboxFontSize { get; } = 7;
    }
}
