/*
 * Draws a sub menu as one horizontal row to the right of the back button, with
 * MenuCount.ScrollMenuItemCount items visible. PaintBody derives the first visible item from
 * FocusIndex, so the focused button stays on screen.
 */
namespace Sellaza.OledDalneLio.Pages
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Linq;
    using Constants;
    using Controls;
    using Interfaces;
    using LayoutSpec;

    /// <summary>
    /// A sub menu: the back button (index 0) and one button per item, in the dictionary's order.
    /// Three items show at a time; the row scrolls with the focus.
    /// </summary>
    public class MenuPage : ControlPage
    {
        private readonly MenuLayoutSpec _spec;

        public MenuPage(int screenMode, string header, Func<bool> back, Dictionary<string, Func<bool>> items)
            : this(new MenuLayoutSpec(screenMode), header, back, items)
        {
        }

        private MenuPage(MenuLayoutSpec spec, string header, Func<bool> back, Dictionary<string, Func<bool>> items)
            : base(spec, header)
        {
            _spec = spec;
            Controls = new IControlable[] { new PbButton("", back) }
                .Concat(items.Select(item => (IControlable)new PbButton(item.Key, item.Value))).ToArray();
        }

        protected override void PaintBody(Graphics g, Pen pen, Font font, StringFormat format)
        {
            var visible = MenuCount.ScrollMenuItemCount;
            // The focused item is kept as the last visible one, the row never starts before item 1
            // because ControlPage draws the back button, and scrolling stops at the end. For
            // example, with 3 visible and 6 controls, focus 4 gives max(1, min(2, 3)) = 2, and
            // focus 5 gives 3.
            var first = Math.Max(1, Math.Min(FocusIndex - visible + 1, Controls.Length - visible));
            var x = _spec.NavButtonWidth + _spec.ButtonMargin;
            var y = (_spec.ScreenHeight - _spec.MenuButtonHeight) / 2 + _spec.Padding;
            for (var i = first; i < Controls.Length && i < first + visible; i++)
            {
                Draw(Controls[i], g, pen, font, format, x, y, _spec.MenuButtonWidth, _spec.MenuButtonHeight);
                x += _spec.MenuButtonWidth + _spec.ButtonMargin;
            }
        }
    }
}
