/*
 * Builds the mode setup screen from a ModeInfo and draws it in rows. The public constructor makes
 * one layout spec for the screen mode and passes it through the private constructor to the base
 * and into _spec. It then fills Controls in a fixed order: back, version list, domain list,
 * CLIENT/MASTER pair and SAVE. PaintBody finds each control by its index in that array, so the
 * constructor's order and the indexes used there must change together.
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
    /// Mode setup: back, the PB version, the domain (0 to 255), CLIENT/MASTER (index 0 is
    /// client) and SAVE.
    /// </summary>
    public class ModeSetupPage : ControlPage
    {
        /// <summary>
        /// The same spec instance the base receives; PaintBody reads all its sizes from here.
        /// </summary>
        private readonly ModeSetupLayoutSpec _spec;

        public ModeSetupPage(int screenMode, string header, ModeInfo info, string[] versions, Action versionSelected,
            Action domainSelected, Action<int> setMaster, Func<bool> back, Func<bool> save)
            : this(new ModeSetupLayoutSpec(screenMode), header)
        {
            // An empty versions array becomes one empty entry, so the list always has at least one
            // item to show.
            var version = new PbList(versions.Length > 0 ? versions : new[] { "" }, versionSelected) { ValueText = info.Version };
            // 256 entries, "0" through "255".
            var domain = new PbList(Enumerable.Range(0, 256).Select(i => i.ToString()).ToArray(), domainSelected) { ValueText = info.Domain };
            var master = new PbRadioButtons(new[] { new PbCheckBox("CLIENT"), new PbCheckBox("MASTER") }, setMaster)
            {
                // IsMaster true selects index 1, MASTER; false selects index 0, CLIENT.
                SelectedIndex = info.IsMaster ? 1 : 0
            };
            // PaintBody draws indexes 1 to 4 by position and does not draw index 0.
            Controls = new IControlable[] { new PbButton("", back), version, domain, master, new PbButton("SAVE", save) };
        }

        /// <summary>
        /// Lets the public constructor build the spec once and still hand it to both the base call
        /// and _spec.
        /// </summary>
        private ModeSetupPage(ModeSetupLayoutSpec spec, string header) : base(spec, header)
        {
            _spec = spec;
        }

        protected override void PaintBody(Graphics g, Pen pen, Font font, StringFormat format)
        {
            var height = _spec.ModeListHeight;
            var row = _spec.NavButtonHeight + 1;
            var listX = _spec.ModeLabelWidth;
            // The smaller font is used only for the two lists and is disposed when this block
            // ends.
            using (var listFont = new Font(font.FontFamily, _spec.ModeListFont))
            {
                DrawLabel(g, "VERSION", font, row, height);
                // The width is capped at the room left on the right. For example, with ScreenWidth
                // 128, ModeLabelWidth 40 and ModeListWidth 100, the result is Math.Min(100, 87) =
                // 87.
                Draw(Controls[1], g, pen, listFont, format, listX, row, Math.Min(_spec.ModeListWidth, _spec.ScreenWidth - listX - 1), height);
                row += height + _spec.SmallPadding;
                DrawLabel(g, "DOMAIN", font, row, height);
                Draw(Controls[2], g, pen, listFont, format, listX, row, _spec.ModeLabelWidth, height);
            }
            row += height + _spec.SmallPadding;
            // Shifted right by one radius diameter, and down by the radius plus 2, on the row
            // below DOMAIN.
            Draw(Controls[3], g, pen, font, format, _spec.RadioButtonRadius * 2, row + _spec.RadioButtonRadius + 2,
                _spec.ModeRadioButtonWidth - _spec.ModeLabelWidth, _spec.ModeRadioButtonHeight - 2);
            // SAVE is right-aligned on the same row as the radio buttons, ending one pixel before
            // the screen edge.
            Draw(Controls[4], g, pen, font, format, _spec.ScreenWidth - _spec.ModeLabelWidth - 1, row, _spec.ModeLabelWidth, height);
        }
    }
}
