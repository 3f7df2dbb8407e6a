using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// Pattern page layout specification class
    /// </summary>
    public class PatternPageLayoutSpec : LayoutSpec
    {
        /// <summary>
        /// Pattern label width
        /// </summary>
        public int PatternLabelWidth { get; private set; }

        /// <summary>
        /// Pattern button width
        /// </summary>
        public int PatternButtonWidth { get; private set; }

        /// <summary>
        /// Pattern list width
        /// </summary>
        public int PatternListWidth { get; private set; }

        /// <summary>
        /// Pattern combo list width
        /// </summary>
        public int PatternComboListWidth { get; private set; }

        /// <summary>
        /// Pattern control height
        /// </summary>
        public int PatternControlHeight { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public PatternPageLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Mode 2 picks the 256-wide sizes; any other mode, including unexpected values, gets
            // the 200-wide sizes.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                PatternLabelWidth = Screen256X64.PatternLabelWidth;
                PatternButtonWidth = Screen256X64.PatternButtonWidth;
                PatternListWidth = Screen256X64.PatternListWidth;
                PatternComboListWidth = Screen256X64.PatternComboListWidth;
                // One height is shared by every pattern control, so labels, buttons and lists line
                // up on one row.
                PatternControlHeight = Screen256X64.PatternControlHeight;
            }
            else
            {
                PatternLabelWidth = Screen200X64.PatternLabelWidth;
                PatternButtonWidth = Screen200X64.PatternButtonWidth;
                PatternListWidth = Screen200X64.PatternListWidth;
                PatternComboListWidth = Screen200X64.PatternComboListWidth;
                PatternControlHeight = Screen200X64.PatternControlHeight;
            }
        }
    }
}
