/*
 * Builds the playback screen: five transport buttons in one row, a time picker and a cue picker.
 * The time picker is four two-digit lists joined by ':'. Setting hour, minute or second only
 * stores that value in the provider. Setting the frame stores it and then calls GoToTime, so the
 * jump uses whatever hour, minute and second were last stored. Setting the cue stores it and calls
 * GoToCue at once. Controls keeps the order back, PLAY, PAUSE, STOP, LAST, NEXT, time, cue, and
 * PaintBody draws indexes 1 to 7 by position.
 */
namespace Sellaza.OledDalneLio.Pages
{
    using System;
    using System.Drawing;
    using System.Linq;
    using Controls;
    using Interfaces;
    using LayoutSpec;
    using SysConfigInterface;

    /// <summary>
    /// Playback: back, PLAY, PAUSE, STOP, LAST, NEXT, the time to go to (hour:minute:second:frame,
    /// sent when the frame is set) and the cue to go to.
    /// </summary>
    public class PlaybackPage : ControlPage
    {
        private readonly PlaybackPageLayoutSpec _spec;
        private readonly string _gotoTimeTitle;
        private readonly string _gotoCueTitle;

        public PlaybackPage(ISystemConfigProvider provider, int screenMode, string title, string gotoTimeTitle, string gotoCueTitle,
            Func<bool> play, Func<bool> pause, Func<bool> stop, Func<bool> next, Func<bool> last, Func<bool> back)
            : this(new PlaybackPageLayoutSpec(screenMode), title)
        {
            _gotoTimeTitle = gotoTimeTitle;
            _gotoCueTitle = gotoCueTitle;
            // Zero-padded strings: Numbers(0, 24) gives "00" through "23".
            string[] Numbers(int start, int count) => Enumerable.Range(start, count).Select(i => i.ToString("00")).ToArray();
            // The variables are declared before assignment so each lambda can refer to its own
            // list. They are read only when a callback runs, after all of them are set.
            PbList hour = null, minute = null, second = null, frame = null, cue = null;
            hour = new PbList(Numbers(0, 24), () => provider.Hour = hour.ValueText);
            minute = new PbList(Numbers(0, 60), () => provider.Minute = minute.ValueText);
            second = new PbList(Numbers(0, 60), () => provider.Second = second.ValueText);
            // The frame list runs "00" through "59".
            frame = new PbList(Numbers(0, 60), () =>
            {
                provider.Frame = frame.ValueText;
                provider.GoToTime();
            });
            // Cues run "1" through "999" with no padding, unlike the time parts.
            cue = new PbList(Enumerable.Range(1, 999).Select(i => i.ToString()).ToArray(), () =>
            {
                provider.Cue = cue.ValueText;
                provider.GoToCue();
            });
            // PLAY through NEXT take indexes 1 to 5 so the loop in PaintBody can place them in
            // order.
            Controls = new IControlable[]
            {
                new PbButton("", back), new PbButton("PLAY", play), new PbButton("PAUSE", pause), new PbButton("STOP", stop),
                new PbButton("LAST", last), new PbButton("NEXT", next), new PbComboList(new[] { hour, minute, second, frame }, ':'), cue
            };
        }

        private PlaybackPage(PlaybackPageLayoutSpec spec, string title) : base(spec, title)
        {
            _spec = spec;
        }

        protected override void PaintBody(Graphics g, Pen pen, Font font, StringFormat format)
        {
            var height = _spec.PlaybackControlHeight - 2;
            var row = _spec.NavButtonHeight + 1;
            // Five buttons share the width left after four gaps. With ScreenWidth 128 and
            // SmallPadding 2, that gives (128 - 8) / 5 - 1 = 23.
            var width = (_spec.ScreenWidth - 4 * _spec.SmallPadding) / 5 - 1;
            for (var i = 1; i <= 5; i++)
                Draw(Controls[i], g, pen, font, format, (i - 1) * (width + _spec.SmallPadding), row, width, height);
            row += height + _spec.SmallPadding;
            DrawLabel(g, _gotoTimeTitle, font, row, height);
            Draw(Controls[6], g, pen, font, format, _spec.PlaybackLabelWidth, row, _spec.PlaybackComboListWidth, height);
            row += height + _spec.SmallPadding;
            DrawLabel(g, _gotoCueTitle, font, row, height);
            Draw(Controls[7], g, pen, font, format, _spec.PlaybackLabelWidth, row, _spec.PlaybackListWidth, height);
        }
    }
}
