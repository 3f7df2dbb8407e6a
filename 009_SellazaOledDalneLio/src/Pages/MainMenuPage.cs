namespace Sellaza.OledDalneLio.Pages
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Linq;
    using Controls;
    using Interfaces;
    using LayoutSpec;

    /// <summary>
    /// The main menu: one button per entry in a grid of three columns, no back button. It keeps
    /// its focus when left, so a sub page returns to the entry it was opened from.
    /// </summary>
    public class MainMenuPage : ControlPage
    {
        private readonly MainMenuLayoutSpec _spec;

        public MainMenuPage(int screenMode, string name, Dictionary<string, Func<bool>> items)
            : this(new MainMenuLayoutSpec(screenMode), name, items)
        {
        }

        private MainMenuPage(MainMenuLayoutSpec spec, string name, Dictionary<string, Func<bool>> items)
            : base(spec, name)
        {
            _spec = spec;
            Controls = items.Select(item => (IControlable)new PbButton(item.Key, item.Value)).ToArray();
            FocusIndex = 0;
        }

        protected override bool IsBackButton => false;

        protected override void PaintBody(Graphics g, Pen pen, Font font, StringFormat format)
        {
            const int columns = 3;
            var left = (_spec.ScreenWidth - columns * _spec.MainMenuButtonWidth - (columns - 1) * _spec.MainMenuButtonMargin) / 2;
            var top = _spec.LabelHeight - 1;
            for (var i = 0; i < Controls.Length; i++)
            {
                var x = left + i % columns * (_spec.MainMenuButtonWidth + _spec.MainMenuButtonMargin);
                var y = top + i / columns * (_spec.MainMenuButtonHeight + _spec.SmallPadding + 1);
                Draw(Controls[i], g, pen, font, format, x, y, _spec.MainMenuButtonWidth, _spec.MainMenuButtonHeight);
            }
        }

        public override void ResetPage()
        {
        }
    }
}
