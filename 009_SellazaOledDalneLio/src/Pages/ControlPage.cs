namespace Sellaza.OledDalneLio.Pages
{
    using System;
    using System.Drawing;
    using Constants;
    using Controls;
    using Enums;
    using Interfaces;

    /// <summary>
    /// Common part of the menu pages: a row of controls in focus order, of which index 0 is the
    /// back button where the page has one. Turning first goes to the focused control (a list or
    /// radio group in edit mode keeps it); otherwise the focus moves on. A press goes to the
    /// focused control.
    /// </summary>
    public abstract class ControlPage : IPage
    {
        private readonly LayoutSpec.LayoutSpec _spec;
        private readonly string _header;

        protected IControlable[] Controls;

        public int FocusIndex { get; set; } = 1;

        protected ControlPage(LayoutSpec.LayoutSpec spec, string header)
        {
            _spec = spec;
            _header = header;
        }

        protected IControlable Focused => Controls[Math.Max(0, Math.Min(FocusIndex, Controls.Length - 1))];

        public Bitmap Paint()
        {
            var bitmap = new Bitmap(_spec.ScreenWidth, _spec.ScreenHeight);
            using (var g = Graphics.FromImage(bitmap))
            using (var pen = new Pen(Color.White, 1))
            using (var font = new Font(MenuCount.FontFamily, _spec.FontSize))
            using (var format = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
            {
                g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit;
                for (var i = 0; i < Controls.Length; i++)
                {
                    if (Controls[i] is IControl control)
                        control.IsFocused = i == FocusIndex;
                }
                var x = 0;
                if (Controls.Length > 0 && Controls[0] is PbButton back && IsBackButton)
                {
                    back.DrawNav(g, pen, font, Nav.back, 0, 0, _spec.NavButtonWidth, _spec.NavButtonHeight, ScreenMode);
                    x = _spec.NavButtonWidth + _spec.Padding;
                }
                using (var headerFont = new Font(MenuCount.FontFamily, _spec.HeaderFontsize, FontStyle.Bold))
                    g.DrawString(_header, headerFont, Brushes.White, x, 1);
                PaintBody(g, pen, font, format);
            }
            return bitmap;
        }

        /// <summary>True where Controls[0] is the back button drawn in the top left corner.</summary>
        protected virtual bool IsBackButton => true;

        protected int ScreenMode => _spec.ScreenWidth == Screen256X64.ScreenWidth ? (int)ScreenModeEnum.ScreenMode256x64 : (int)ScreenModeEnum.ScreenMode200x64;

        protected abstract void PaintBody(Graphics g, Pen pen, Font font, StringFormat format);

        protected static void Draw(IControlable control, Graphics g, Pen pen, Font font, StringFormat format, int x, int y, int width, int height)
        {
            ((IControl)control).Draw(g, pen, font, format, x, y, width, height);
        }

        /// <summary>A label at the left edge, centred on the row of the given height.</summary>
        protected static void DrawLabel(Graphics g, string text, Font font, int row, int height)
        {
            using (var near = new StringFormat { LineAlignment = StringAlignment.Center })
                g.DrawString(text, font, Brushes.White, 0, row + height / 2, near);
        }

        public virtual bool LeftNavigation()
        {
            if (Focused.LeftNavigation())
                return true;
            if (FocusIndex <= 0)
                return false;
            FocusIndex--;
            return true;
        }

        public virtual bool RightNavigation()
        {
            if (Focused.RightNavigation())
                return true;
            if (FocusIndex >= Controls.Length - 1)
                return false;
            FocusIndex++;
            // A radio group entered from the left starts at its first box.
            if (Focused is PbRadioButtons radio)
                radio.FocusIndex = 0;
            return true;
        }

        public virtual bool Press()
        {
            return Focused.Press();
        }

        /// <summary>
        /// The focused control; inside a combo list, its focused sub list.
        /// </summary>
        public IControlable GetFocusedControl()
        {
            return Focused is PbComboList combo ? combo.GetFocusedControl() : Focused;
        }

        public virtual void ResetPage()
        {
            FocusIndex = 1;
        }
    }
}
