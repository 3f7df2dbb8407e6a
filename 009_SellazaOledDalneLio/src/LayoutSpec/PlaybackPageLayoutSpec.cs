using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// Playback page layout specification class
    /// </summary>
    public class PlaybackPageLayoutSpec : LayoutSpec
    {
        /// <summary>
        /// Playback label width
        /// </summary>
        public int PlaybackLabelWidth { get; private set; }

        /// <summary>
        /// Playback button width
        /// </summary>
        public int PlaybackButtonWidth { get; private set; }

        /// <summary>
        /// Playback list width
        /// </summary>
        public int PlaybackListWidth { get; private set; }

        /// <summary>
        /// Playback combo list width
        /// </summary>
        public int PlaybackComboListWidth { get; private set; }

        /// <summary>
        /// Playback control height
        /// </summary>
        public int PlaybackControlHeight { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public PlaybackPageLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Mode 2 picks the 256-wide sizes; every other mode value uses the 200-wide sizes.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                // The constants are spelled PlayBack while the properties here are spelled
                // Playback.
                PlaybackLabelWidth = Screen256X64.PlayBackLabelWidth;
                PlaybackButtonWidth = Screen256X64.PlayBackButtonWidth;
                PlaybackListWidth = Screen256X64.PlayBackListWidth;
                PlaybackComboListWidth = Screen256X64.PlayBackComboListWidth;
                PlaybackControlHeight = Screen256X64.PlayBackControlHeight;
            }
            else
            {
                PlaybackLabelWidth = Screen200X64.PlayBackLabelWidth;
                PlaybackButtonWidth = Screen200X64.PlayBackButtonWidth;
                PlaybackListWidth = Screen200X64.PlayBackListWidth;
                PlaybackComboListWidth = Screen200X64.PlayBackComboListWidth;
                PlaybackControlHeight = Screen200X64.PlayBackControlHeight;
            }
        }
    }
}
