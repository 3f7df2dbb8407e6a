/*
 * Converts brightness between percent in the config and pixels on the slider. The constructor
 * scales the stored value into a slider position, and apply scales it back, stores it and calls
 * set. The focus order is back (0), slider (1) and select (2).
 */
namespace Sellaza.OledDalneLio.Pages
{
    using System;
    using System.Drawing;
    using Controls;
    using Enums;
    using Interfaces;
    using LayoutSpec;
    using SysConfigInterface;

    /// <summary>
    /// Panel brightness: back, the slider (pressed to move it; each step applies) and the select
    /// button, which applies it too. The slider's track is SliderWidth pixels for 0 to 100 %.
    /// </summary>
    public class DisplayPage : ControlPage
    {
        private readonly DisplaySettingsLayoutSpec _spec;
        private readonly string _brightnessLabel;
        private readonly PbSlider _slider;

        public DisplayPage(IDisplaySettings config, int screenMode, string name, string brightnessLabel, Func<bool> back, Func<bool> set)
            : this(new DisplaySettingsLayoutSpec(screenMode), name)
        {
            _brightnessLabel = brightnessLabel;
            // The slider and the select button share apply; it reads _slider only when called,
            // after the constructor has assigned it.
            Func<bool> apply = () =>
            {
                // Integer division rounds down; for example, with a SliderWidth of 120 and Value
                // 60 it stores 60 * 100 / 120 = 50.
                config.Brightness = _slider.Value * 100 / _spec.SliderWidth;
                return set();
            };
            // This is the inverse scaling: 50 % gives 50 * 120 / 100 = 60, and a round trip can
            // lose a step to truncation.
            _slider = new PbSlider(0, _spec.SliderWidth, apply) { Value = config.Brightness * _spec.SliderWidth / 100 };
            Controls = new IControlable[] { new PbButton("", back), _slider, new PbButton("", apply) };
        }

        private DisplayPage(DisplaySettingsLayoutSpec spec, string name) : base(spec, name)
        {
            _spec = spec;
        }

        protected override void PaintBody(Graphics g, Pen pen, Font font, StringFormat format)
        {
            var row = (_spec.ScreenHeight - _spec.SliderHeight) / 2 + _spec.Padding;
            DrawLabel(g, _brightnessLabel, font, row, _spec.SliderHeight);
            Draw(_slider, g, pen, font, format, _spec.DisplayLabelWidth, row, _spec.SliderWidth, _spec.SliderHeight);
            ((PbButton)Controls[2]).DrawNav(g, pen, font, Nav.select, _spec.ScreenWidth - _spec.NavButtonWidth - 1,
                _spec.ScreenHeight - _spec.NavButtonHeight - 1, _spec.NavButtonWidth, _spec.NavButtonHeight, ScreenMode);
        }
    }
}
