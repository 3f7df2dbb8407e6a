using System;
using System.Drawing;
using Sellaza.Testpattern;
using Xunit;

namespace Sellaza.Tests
{
    public class PatternTests
    {
        [Fact]
        public void EveryPatternRendersAtTheGivenSize()
        {
            foreach (PatternKind kind in Enum.GetValues(typeof(PatternKind)))
            {
                using (var bmp = PatternGenerator.Generate(640, 360, kind))
                {
                    Assert.Equal(new Size(640, 360), bmp.Size);
                }
            }
            using (var black = PatternGenerator.Generate(64, 32, PatternKind.Black))
            {
                Assert.Equal(Color.Black.ToArgb(), black.GetPixel(10, 10).ToArgb());
            }
        }

        [Fact]
        public void GenerateForScreensSpansBothScreens()
        {
            var screens = new[] { new Rectangle(-320, 0, 320, 200), new Rectangle(0, 40, 320, 200) };
            using (var bmp = PatternGenerator.GenerateForScreens(screens, PatternKind.ColorBars))
            {
                Assert.Equal(new Size(640, 240), bmp.Size);
                // the first bar of each screen is white; the corner below the left screen stays black
                Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(5, 5).ToArgb());
                Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(325, 45).ToArgb());
                Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(5, 230).ToArgb());
            }
        }
    }
}
