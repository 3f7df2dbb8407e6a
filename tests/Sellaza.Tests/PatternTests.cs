using System;
using System.Drawing;
using Sellaza.Testpattern;
using Xunit;

namespace Sellaza.Tests
{
    public class PatternTests
    {
        [Fact]
        public void EachPatternDrawsItsTellingPixel()
        {
            // At 640x360 the bars are 80 wide and the grid boxes of PixelRasterHigh 10 and of Phase
            // 40 (lines on x = box * n and box * n - 1); the logos and phase tiles are blank art.
            var pixels = new (PatternKind kind, int x, int y, Color color)[]
            {
                (PatternKind.Black, 320, 180, Color.Black),
                (PatternKind.Calibrate, 10, 10, Color.White),
                (PatternKind.DesktopLogo, 10, 10, Color.FromArgb(48, 48, 48)),
                (PatternKind.ColorBars, 120, 60, Color.Yellow), // second bar of the upper half
                (PatternKind.ColorGradients, 120, 90, Color.FromArgb(255, 255, 190)), // a quarter from white to yellow
                (PatternKind.Grayscale, 200, 80, Color.FromArgb(73, 73, 73)), // third step
                (PatternKind.Geometry, 320, 250, Color.Red), // centre cross below the circles
                (PatternKind.Phase, 119, 102, Color.White), // grid of 40
                (PatternKind.PixelRasterHigh, 109, 102, Color.White), // off the grid of 20
            };
            foreach (var p in pixels)
                using (var bmp = PatternGenerator.Generate(640, 360, p.kind))
                {
                    var c = bmp.GetPixel(p.x, p.y);
                    Assert.True(Math.Abs(c.R - p.color.R) + Math.Abs(c.G - p.color.G) + Math.Abs(c.B - p.color.B) <= 8, p.kind + ": " + c);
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
