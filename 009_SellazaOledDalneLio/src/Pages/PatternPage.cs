/*
 * Shows the test-pattern list and a select button, and keeps the list in step with the provider.
 * Choosing a list entry copies its text into provider.CurrPattern. The select button saves
 * whatever CurrPattern holds at that moment. ResetPage reloads the provider's current index into
 * both the list and CurrPattern. The constructor runs it once, after the provider and list fields
 * exist, because it reads both.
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
    /// Test pattern: back, the pattern list (choosing sets CurrPattern) and the select button,
    /// which saves it.
    /// </summary>
    public class PatternPage : ControlPage
    {
        private readonly PatternPageLayoutSpec _spec;
        private readonly ISystemConfigProvider _provider;
        private readonly PbList _patterns;

        public PatternPage(ISystemConfigProvider provider, int screenMode, string name, Func<bool> back)
            : this(new PatternPageLayoutSpec(screenMode), name)
        {
            _provider = provider;
            // The lambda reads the _patterns field when it runs, so the field is assigned by the
            // time it is first called.
            _patterns = new PbList(provider.GetPatterns(), () => provider.CurrPattern = _patterns.ValueText);
            // Saves CurrPattern, the value the list last set, not a value read from the list here.
            Controls = new IControlable[] { new PbButton("", back), _patterns, new PbButton("", () => provider.SavePattern(provider.CurrPattern)) };
            // Must come after _provider and _patterns are assigned, since ResetPage uses both.
            ResetPage();
        }

        private PatternPage(PatternPageLayoutSpec spec, string name) : base(spec, name)
        {
            _spec = spec;
        }

        protected override void PaintBody(Graphics g, Pen pen, Font font, StringFormat format)
        {
            // The control row is centred vertically and then shifted down by Padding.
            var row = (_spec.ScreenHeight - _spec.PatternControlHeight) / 2 + _spec.Padding;
            DrawLabel(g, "PATTERN", font, row, _spec.PatternControlHeight);
            Draw(_patterns, g, pen, font, format, _spec.PatternLabelWidth, row, _spec.PatternListWidth, _spec.PatternControlHeight);
            ((PbButton)Controls[2]).DrawNav(g, pen, font, Nav.select, _spec.PatternLabelWidth + _spec.PatternListWidth + _spec.Padding, row,
                _spec.PatternButtonWidth, _spec.PatternControlHeight, ScreenMode);
        }

        /// <summary>
        /// Shows the provider's current pattern again.
        /// </summary>
        public override void ResetPage()
        {
            base.ResetPage();
            var patterns = _provider.GetPatterns();
            var index = _provider.GetCurrentPatternIndex();
            // An index out of range, such as -1, leaves both the list and CurrPattern as they
            // were.
            if (index >= 0 && index < patterns.Length)
                _provider.CurrPattern = _patterns.ValueText = patterns[index];
        }
    }
}
