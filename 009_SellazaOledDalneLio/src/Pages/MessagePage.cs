/*
 * Shows one message centred in a text box near the top and a single OK button centred at the
 * bottom. With only one control, turning leaves FocusIndex at 0, and a press goes to the OK
 * button.
 */
namespace Sellaza.OledDalneLio.Pages
{
    using System;
    using System.Drawing;
    using Controls;
    using Interfaces;
    using LayoutSpec;

    /// <summary>
    /// A message with an OK button that runs the back handler.
    /// </summary>
    public class MessagePage : ControlPage
    {
        private readonly MessagePageLayoutSpec _spec;
        private readonly string _message;

        public MessagePage(int screenMode, string message, Func<bool> back)
            : this(new MessagePageLayoutSpec(screenMode), message, back)
        {
        }

        /// <summary>
        /// The header is empty, and since IsBackButton is false, ControlPage draws no back button.
        /// </summary>
        private MessagePage(MessagePageLayoutSpec spec, string message, Func<bool> back)
            : base(spec, "")
        {
            _spec = spec;
            _message = message;
            Controls = new IControlable[] { new PbButton("OK", back) };
            // The base default of 1 would point past the only control, and Paint would then mark
            // no control as focused.
            FocusIndex = 0;
        }

        protected override bool IsBackButton => false;

        protected override void PaintBody(Graphics g, Pen pen, Font font, StringFormat format)
        {
            var textX = (_spec.ScreenWidth - _spec.MessageTextWidth) / 2;
            g.DrawString(_message, font, Brushes.White, new RectangleF(textX, _spec.SmallPadding, _spec.MessageTextWidth, _spec.MessageTextHeight), format);
            Draw(Controls[0], g, pen, font, format, (_spec.ScreenWidth - _spec.MessageButtonWidth) / 2,
                _spec.ScreenHeight - _spec.MessageButtonHeight - _spec.SmallPadding, _spec.MessageButtonWidth, _spec.MessageButtonHeight);
        }

        public override void ResetPage()
        {
            // This keeps the constructor's focus, because the base ResetPage would set it back to
            // 1.
            FocusIndex = 0;
        }
    }
}
