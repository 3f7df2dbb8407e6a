using Sellaza.OledDalneLio.Constants;
using Sellaza.OledDalneLio.Enums;

// ReSharper disable once CheckNamespace
namespace Sellaza.OledDalneLio.LayoutSpec
{
    /// <summary>
    /// OutPut page layout specification class
    /// </summary>
    public class OutputPageLayoutSpec : LayoutSpec
    {
        /// <summary>
        /// Output label width
        /// </summary>
        public int OutputLabelWidth { get; private set; }

        /// <summary>
        /// Output button width
        /// </summary>
        public int OutputButtonWidth { get; private set; }

        /// <summary>
        /// Output radio button width
        /// </summary>
        public int OutputRadioButtonWidth { get; private set; }

        /// <summary>
        /// Output 2-column list width
        /// </summary>
        public int OutputListWidth { get; private set; }

        /// <summary>
        /// Output combo list width
        /// </summary>
        public int OutputComboListWidth { get; private set; }

        /// <summary>
        /// All Output control height
        /// </summary>
        public int OutputControlHeight { get; private set; }

        /// <summary>
        /// Output port panel width 
        /// </summary>
        public int OutputPortPanelWidth { get; private set; }

        /// <summary>
        /// Output port panel height
        /// </summary>
        public int OutputPortPanelHeight { get; private set; }

        /// <summary>
        /// Output port control width
        /// </summary>
        public int OutputPortwidth { get; private set; }

        /// <summary>
        /// Output port control height
        /// </summary>
        public int OutputPortHeight { get; private set; }

        /// <summary>
        /// Output port checkbox font size
        /// </summary>
        public int OutputCheckboxFontSize { get; private set; }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="screenMode">256*64 or 200*64</param>
        public OutputPageLayoutSpec(int screenMode)
            : base(screenMode)
        {
            // Mode 2 selects the 256-wide sizes and every other value the 200-wide ones. All
            // eleven properties are set in both branches; a property left out would stay 0.
            if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
            {
                OutputLabelWidth = Screen256X64.OutputLabelWidth;
                OutputButtonWidth = Screen256X64.OutputButtonWidth;
                OutputRadioButtonWidth = Screen256X64.OutputRadioButtonWidth;
                OutputListWidth = Screen256X64.OutputListWidth;
                OutputComboListWidth = Screen256X64.OutputComboListWidth;
                OutputControlHeight = Screen256X64.OutputControlHeight;
                // The port panel size and the size of each port control inside it are set as a
                // pair, so the port controls fit inside their panel on each screen width.
                OutputPortPanelWidth = Screen256X64.OutputPortPanelWidth;
                OutputPortPanelHeight = Screen256X64.OutputPortPanelHeight;
                OutputPortwidth = Screen256X64.OutputPortwidth;
                OutputPortHeight = Screen256X64.OutputPortHeight;
                // The check box font size goes with the port sizes, so the check box labels fit
                // the port controls on that screen width.
                OutputCheckboxFontSize = Screen256X64.OutputCheckboxFontSize;
            }
            else
            {
                OutputLabelWidth = Screen200X64.OutputLabelWidth;
                OutputButtonWidth = Screen200X64.OutputButtonWidth;
                OutputRadioButtonWidth = Screen200X64.OutputRadioButtonWidth;
                OutputListWidth = Screen200X64.OutputListWidth;
                OutputComboListWidth = Screen200X64.OutputComboListWidth;
                OutputControlHeight = Screen200X64.OutputControlHeight;
                OutputPortPanelWidth = Screen200X64.OutputPortPanelWidth;
                OutputPortPanelHeight = Screen200X64.OutputPortPanelHeight;
                OutputPortwidth = Screen200X64.OutputPortwidth;
                OutputPortHeight = Screen200X64.OutputPortHeight;
                OutputCheckboxFontSize = Screen200X64.OutputCheckboxFontSize;
            }
        }
    }
}
