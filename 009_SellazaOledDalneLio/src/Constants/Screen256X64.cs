/*
 * Gives pixel widths, heights and paddings, and font sizes, for laying out pages on a 256 by 64
 * screen, as get-only static properties set once when the type is first used. It mirrors
 * Screen200X64 name for name, except that it has no MainMenuButtonMargin. Most widths are larger
 * to use the extra 56 px, while heights, paddings and fonts mostly stay the same.
 */
namespace Sellaza.OledDalneLio.Constants
{
    public class Screen256X64
    {
        /// <summary>
        /// 56 px wider than the 200 px layout at the same 64 px height.
        /// </summary>
        public static int ScreenWidth { get; } = 256;

        public static int ScreenHeight { get; } = 64;

        public static int MessageButtonWidth { get; } = 72;

        public static int MessageButtonHeight { get; } = 15;

        /// <summary>
        /// 256 - 236 = 20 px of width remain beside the message text, against 40 px in the 200 px
        /// layout.
        /// </summary>
        public static int MessageTextWidth { get; } = 236;

        public static int MessageTextHeight { get; } = 35;

        public static int HeaderLabelHeight { get; } = 10;

        /// <summary>
        /// 10 px here against 4 px in Screen200X64, which also has a separate MainMenuButtonMargin
        /// that this class lacks.
        /// </summary>
        public static int ButtonMargin { get; } = 10;

        public static int MainMenuButtonWidth { get; } = 72;

        public static int MainMenuButtonHeight { get; } = 15;

        public static int MenuButtonWidth { get; } = 72;

        public static int MenuButtonHeight { get; } = 15;

        public static int ScrollMainMenuButtonWidth { get; } = 69;

        /// <summary>
        /// Three scroll buttons take 3 x 62 = 186 of the 256 px, against 171 of 200 in the smaller
        /// layout.
        /// </summary>
        public static int ScrollMenuButtonWidth { get; } = 62;

        public static int ScrollMenuButtonHeight { get; } = 45;

        public static int MenuNavWidth { get; } = 15;

        public static int MenuNavHeight { get; } = 15;

        public static int LabelHeight { get; } = 12;

        /// <summary>
        /// Navigation and OK buttons are 20 px wide here, against 15 px in Screen200X64.
        /// </summary>
        public static int NavButtonWidth { get; } = 20;

        public static int OkButtonWiidth { get; } = 20;

        public static int SliderWidth { get; } = 110;

        public static int SliderHeight { get; } = 5;

        public static int RadioButtonRadius { get; } = 5;

        public static int StatusPageLabelWidth { get; } = 128;

        public static int PatternListWidth { get; } = 150;

        public static int PatternComboListWidth { get; } = 120;

        public static int PatternLabelWidth { get; } = 60;

        public static int PatternButtonWidth { get; } = 20;

        public static int PatternControlHeight { get; } = 20;

        public static int NetworkListWidth { get; } = 40;

        public static int NetworkComboListWidth { get; } = 120;

        public static int NetworkLabelWidth { get; } = 50;

        public static int NetworkSubLabelWidth { get; } = 30;

        public static int NetworkLabelValueWidth { get; } = 90;

        public static int NetworkIpLabelWidth { get; } = 20;

        public static int NetworkGatewayLabelWidth { get; } = 75;

        public static int NetworkLabelHeight { get; } = 12;

        public static int NetworkButtonWidth { get; } = 30;

        public static int NetworkControlHeight { get; } = 20;

        public static int NetworkRadioButtonWidth { get; } = 190;

        public static int NetworkSummaryButtonWidth { get; } = 80;

        public static int NetworkSummaryButtonHeight { get; } = 15;

        /// <summary>
        /// A 75 px label plus a 110 px value is 185 px of 256; the 200 px layout uses 55 plus 110,
        /// which is 165 px.
        /// </summary>
        public static int NetworkSummaryLabelWidth { get; } = 75;

        public static int NetworkSummaryValueLabelWidth { get; } = 110;

        public static int NetworkPageBackButtonWidth { get; } = 10;

        public static int NetworkPageBackButtonHeight { get; } = 10;

        public static int DnsButtonWidth { get; } = 20;

        public static int OutputListWidth { get; } = 150;

        public static int OutputComboListWidth { get; } = 90;

        public static int OutputLabelWidth { get; } = 75;

        public static int OutputLabelHeight { get; } = 12;

        public static int OutputButtonWidth { get; } = 30;

        public static int OutputRadioButtonWidth { get; } = 200;

        public static int OutputControlHeight { get; } = 15;

        public static int OutputPortPanelWidth { get; } = 30;

        public static int OutputPortPanelHeight { get; } = 36;

        public static int OutputPortwidth { get; } = 8;

        public static int OutputPortHeight { get; } = 8;

        public static int PlayBackComboListWidth { get; } = 100;

        public static int PlayBackListWidth { get; } = 100;

        public static int PlayBackLabelWidth { get; } = 80;

        public static int PlayBackButtonWidth { get; } = 40;

        public static int PlayBackControlHeight { get; } = 15;

        public static int DisplayLabelWidth { get; } = 75;

        public static int DisplaySliderWidth { get; } = 100;

        /// <summary>
        /// 200 px list against 148 px in the smaller layout, leaving 56 px of the 256 width.
        /// </summary>
        public static int ModeListWidth { get; } = 200;

        public static int ModeLabelWidth { get; } = 50;

        public static int ModeRadioButtonWidth { get; } = 180;

        public static int ModeControlHeight { get; } = 15;

        public static int ModeRadioButtonHeight { get; } = 15;

        public static int ModeListHeight { get; } = 14;

        /// <summary>
        /// Paddings and font sizes from here down are exactly the same as in Screen200X64.
        /// </summary>
        public static int BigPadding { get; } = 10;

        public static int Padding { get; } = 5;

        public static int SmallPadding { get; } = 2;

        public static int FontSize { get; } = 7;

        public static int ListFontSize { get; } = 7;

        public static int StatusFontSize { get; } = 7;

        public static int ModeListFontSize { get; } = 6;

        public static int HeaderFontSize { get; } = 7;

        public static int OutputCheckboxFontSize { get; } = 7;
    }
}
