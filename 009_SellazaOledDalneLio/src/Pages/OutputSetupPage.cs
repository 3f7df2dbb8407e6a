/*
 * Builds the output setup screen from an OutputInfo and a per-port in-use array. It draws a
 * resolution list, the mosaic/single radio buttons and a SET button that reaches to the bottom of
 * the screen. Beside them it draws a two-column panel of port boxes. The constructor passes a spec
 * to the base and builds another from the same screenMode for its own layout reads. Controls keeps
 * the order back, list, radio buttons, SET, and PaintBody uses indexes 1 to 3.
 */
namespace Sellaza.OledDalneLio.Pages
{
    using System;
    using System.Drawing;
    using Controls;
    using Interfaces;
    using LayoutSpec;
    using SysConfigInterface;

    /// <summary>
    /// Output setup: back, the resolution list, MOSAIC/SINGLE (index 0 is mosaic) and SET, with
    /// a panel that shows which output ports are in use.
    /// </summary>
    public class OutputSetupPage : ControlPage
    {
        private readonly OutputPageLayoutSpec _spec;
        private readonly string _setting;
        /// <summary>
        /// One flag per port, in drawing order; true means in use.
        /// </summary>
        private readonly bool[] _ports;

        public OutputSetupPage(int screenMode, string header, string setting, OutputInfo info, string[] resolutions, bool[] ports,
            Action<int> setMosaic, Func<bool> set, Func<bool> back, Action resolutionSelected)
            : base(new OutputPageLayoutSpec(screenMode), header)
        {
            _spec = new OutputPageLayoutSpec(screenMode);
            _setting = setting;
            // A null array becomes empty, so the port loop draws nothing.
            _ports = ports ?? new bool[0];
            // An empty resolutions array becomes one empty entry so the list is never empty.
            var list = new PbList(resolutions.Length > 0 ? resolutions : new[] { "" }, resolutionSelected) { ValueText = info.Resolution };
            var mosaic = new PbRadioButtons(new[] { new PbCheckBox("MOSAIC"), new PbCheckBox("SINGLE") }, setMosaic)
            {
                // The order here is the reverse of the other pages: IsMosaic true selects index 0,
                // MOSAIC.
                SelectedIndex = info.IsMosaic ? 0 : 1
            };
            Controls = new IControlable[] { new PbButton("", back), list, mosaic, new PbButton("SET", set) };
        }

        protected override void PaintBody(Graphics g, Pen pen, Font font, StringFormat format)
        {
            var height = _spec.OutputControlHeight;
            var row = _spec.NavButtonHeight + _spec.SmallPadding;
            DrawLabel(g, _setting, font, row, height);
            var listWidth = _spec.ScreenWidth - _spec.OutputLabelWidth;
            // The list starts one pixel left of the label width, and its width is capped at the
            // room left on the screen.
            Draw(Controls[1], g, pen, font, format, _spec.OutputLabelWidth - 1, row, Math.Min(listWidth, _spec.OutputListWidth), height);
            row += height + _spec.SmallPadding;
            Draw(Controls[2], g, pen, font, format, _spec.RadioButtonRadius * 2, row + _spec.RadioButtonRadius + 2, _spec.OutputRadioButtonWidth - _spec.OutputPortPanelWidth, height);
            row += height;
            // SET starts at the left edge and fills from this row down to one pixel above the
            // bottom.
            Draw(Controls[3], g, pen, font, format, 0, row, _spec.OutputButtonWidth, _spec.ScreenHeight - row - 1);
            // Port panel: one box per port, filled where the port is in use.
            var x = _spec.ScreenWidth - _spec.OutputPortPanelWidth;
            for (var i = 0; i < _ports.Length; i++)
            {
                // Even indexes go in the left column and odd indexes in the right. Port 3, for
                // example, lands in column 1 and row 1.
                var px = x + i % 2 * (_spec.OutputPortwidth + _spec.SmallPadding * 2);
                // row has already moved past the radio buttons, so row - height puts the top of
                // the panel back level with them.
                var py = row - height + i / 2 * (_spec.OutputPortHeight + _spec.SmallPadding * 2);
                if (_ports[i])
                    g.FillRectangle(Brushes.White, px, py, _spec.OutputPortwidth, _spec.OutputPortHeight);
                else
                    g.DrawRectangle(pen, px, py, _spec.OutputPortwidth, _spec.OutputPortHeight);
            }
        }
    }
}
