/*
 * Renders display test patterns as bitmaps sized to a screen, and can also lay several screens'
 * patterns onto one canvas that covers their combined bounds. Each instance holds one geometry
 * object built from the width and height, and every drawing helper reads sizes and rectangles from
 * it. Generate dispatches on the pattern kind to a GenerateX method. Each GenerateX method creates
 * a fresh bitmap, clears the background, then layers helpers in order, so later calls paint over
 * earlier ones. Sizes are computed with integer division, so leftover pixels at the right or
 * bottom keep the background colour.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;

namespace Sellaza.Testpattern
{
    /// <summary>Generates testpatterns.</summary>
    public class PatternGenerator
    {
        /// <summary>
        /// Eight grey levels rising from 0 to 255 in steps of 36 or 37, drawn left to right as
        /// solid bars by DrawGrayscale.
        /// </summary>
        private static readonly int[] GrayscaleShades = { 0, 36, 73, 109, 146, 183, 219, 255 };
        /// <summary>
        /// Kept in the same white-to-black order as ColorBarColors; DrawColorBars walks it forwards
        /// for the top half and backwards for the bottom half.
        /// </summary>
        private static readonly Brush[] ColorBarBrushes = { Brushes.White, Brushes.Yellow, Brushes.Cyan, Brushes.Lime, Brushes.Magenta, Brushes.Red, Brushes.Blue, Brushes.Black };
        private static readonly Color[] ColorBarColors = { Color.White, Color.Yellow, Color.Cyan, Color.Lime, Color.Magenta, Color.Red, Color.Blue, Color.Black };
        /// <summary>
        /// DrawPhase picks from this array modulo its length, so changing the count changes which
        /// pattern lands in each region.
        /// </summary>
        private static readonly Bitmap[] PhasePatterns = { PatternResources.Classic1, PatternResources.Classic2, PatternResources.Classic3, PatternResources.Classic4, PatternResources.Classic5, PatternResources.Classic6, PatternResources.Classic7, PatternResources.Classic8, PatternResources.Classic9, PatternResources.Classic10, PatternResources.Classic11, PatternResources.Classic12 };

        /// <summary>Generates testpattern according to parameters</summary>
        public static Bitmap Generate(int width, int height, PatternKind kind)
        {
            return new PatternGenerator(width, height).Generate(kind);
        }

        /// <summary>Generates pattern containig all given screens</summary>
        public static Bitmap GenerateForScreens(Rectangle[] screens, PatternKind kind)
        {
            // The canvas is the bounding box of all screens, and minX/minY shift every screen so
            // the box starts at 0,0. Screens at (-1920,0,1920x1080) and (0,0,2560x1440) give a
            // 4480x1440 canvas with the second screen drawn at x 1920. An empty array makes Max
            // throw InvalidOperationException.
            var maxX = screens.Max(r => r.Right);
            var maxY = screens.Max(r => r.Bottom);
            var minX = screens.Min(r => r.Left);
            var minY = screens.Min(r => r.Top);

            var width = maxX - minX;
            var height = maxY - minY;

            var map = new Bitmap(width, height);
            var g = Graphics.FromImage(map);
            // Areas of the bounding box that no screen covers stay black.
            g.Clear(Color.Black);

            foreach (var screen in screens)
            {
                // Each screen gets its own generator, so its pattern matches that screen's own
                // resolution rather than the combined canvas.
                var screenMap = new PatternGenerator(screen.Width, screen.Height).Generate(kind);
                g.DrawImageUnscaled(screenMap, screen.X - minX, screen.Y - minY, screen.Width, screen.Height);
                screenMap.Dispose();
                // Runs pending finalizers and collects, so memory from the disposed per-screen
                // bitmap and its drawing objects can be reclaimed before the next screen is
                // rendered.
                GC.WaitForPendingFinalizers();
                GC.Collect();
            }

            return map;
        }

        /// <summary>
        /// Geometry fixed at construction; every size, rectangle and box size the drawing helpers
        /// use comes from here.
        /// </summary>
        private readonly PatternGeometryInfo _info;

        /// <summary>Creates a pattern generator for the given display geometry</summary>
        public PatternGenerator(int width, int height)
        {
            _info = new PatternGeometryInfo(width, height);
        }

        /// <summary>Generates testpattern according to pattern kind</summary>
        public Bitmap Generate(PatternKind kind)
        {
            // Collects before each render, so a previous large bitmap can be reclaimed before a
            // new one of full screen size is allocated.
            GC.WaitForPendingFinalizers();
            GC.Collect();

            switch (kind)
            {
                case PatternKind.Black: return GenerateBlack();
                case PatternKind.Calibrate: return GenerateCalibrate();
                case PatternKind.ColorBars: return GenerateColorBars();
                case PatternKind.ColorGradients: return GenerateColorGradients();
                case PatternKind.Geometry: return GenerateGeometry();
                case PatternKind.Grayscale: return GenerateGrayscale();
                case PatternKind.Phase: return GeneratePhase();
                case PatternKind.PixelRasterFine: return GeneratePixelRasterFine();
                case PatternKind.PixelRasterHigh: return GeneratePixelRasterHigh();
                case PatternKind.PixelRasterLow: return GeneratePixelRasterLow();
                case PatternKind.PixelRasterMed: return GeneratePixelRasterMed();
                case PatternKind.DesktopLogo: return GenerateDesktopLogo();
                default:
                    // Any enum value without a case, including undefined casts, ends here.
                    throw new ArgumentException("Invalid Pattern Kind");
            }
        }

        /// <summary>Draws a black screen with no further ornaments.</summary>
        public Bitmap GenerateBlack()
        {
            var bitmap = new Bitmap(_info.Width, _info.Height);
            var g = Graphics.FromImage(bitmap);
            DrawBackground(g, Color.Black);

            return bitmap;
        }

        /// <summary>Draws a white screen with a centered logo of approximately 25% of the whole screen</summary>
        public Bitmap GenerateCalibrate()
        {
            var bitmap = new Bitmap(_info.Width, _info.Height);
            var g = Graphics.FromImage(bitmap);
            DrawBackground(g, Color.White);
            // A 0.1 factor takes 10% off the width and height in total, half on each side. A
            // 480x270 rectangle becomes 432x243, moved right by 24 and down by 13.
            DrawBitmap(g, WithPadding(_info.Center25Rect, 0.1), LogoResources.infinity_white_softshadow);

            return bitmap;
        }

        /// <summary>Draws 8 equally sized bars of red, blue, green, white, cyan, magenta and yellow to check colors and sizes</summary>
        public Bitmap GenerateColorBars()
        {
            var bitmap = new Bitmap(_info.Width, _info.Height);
            var g = Graphics.FromImage(bitmap);
            DrawBackground(g, Color.Black);
            DrawColorBars(g);
            // Drawn after the bars so the caption, logo, resolution and outline sit on top of
            // them.
            DrawTextShadow(g, _info.SixthTopRect, "Color Bars", Brushes.White, Brushes.Black);
            DrawBitmap(g, WithPadding(_info.MiddleTwoBarsTop, 0.1), LogoResources.infinity_white_shadow);
            DrawResolutionShadow(g, _info.SixthBottomRect, Brushes.White, Brushes.Black);
            DrawOutline(g, Pens.White);

            return bitmap;
        }

        /// <summary>Draws 8 equally sized color gradients of red, blue, green, white, cyan, magenta and yellow to check color reproduction</summary>
        public Bitmap GenerateColorGradients()
        {
            var bitmap = new Bitmap(_info.Width, _info.Height);
            var g = Graphics.FromImage(bitmap);
            DrawBackground(g, Color.Black);
            // The grid is drawn before the gradients, so it stays visible only outside the
            // gradient bands, in the top and bottom sixths of the screen.
            DrawGrid(g, Pens.White, _info.GetBoxSize(3));
            DrawColorGradients(g);
            DrawText(g, _info.SixthTopRect, "Color Gradients", Brushes.White, Brushes.Black);
            DrawBitmap(g, WithPadding(_info.MiddleTwoBarsTop, 0.1), LogoResources.infinity_white_shadow);
            DrawResolution(g, _info.SixthBottomRect, Brushes.White, Brushes.Black);

            return bitmap;
        }
        
        public Bitmap GenerateDesktopLogo()
        {
            var bitmap = new Bitmap(_info.Width, _info.Height);
            var g = Graphics.FromImage(bitmap);
            // Dark grey background instead of the plain black used by the other patterns.
            DrawBackground(g, Color.FromArgb(255, 48, 48, 48));
            DrawBitmap(g, _info.Center25Rect, LogoResources.infinity);
            DrawOutline(g, Pens.White);

            return bitmap;
        }

        /// <summary>Draws geometry of a display so misaligned sizes are clear</summary>
        public Bitmap GenerateGeometry()
        {
            var bitmap = new Bitmap(_info.Width, _info.Height);
            var g = Graphics.FromImage(bitmap);
            DrawBackground(g, Color.Black);
            DrawCenterCross(g, Pens.Red);
            // The 2-pixel pens used here skip the doubled-line branch in DrawCenterCross; only the
            // red 1-pixel cross uses it.
            DrawDiagonalCross(g, new Pen(Color.White, 2f));
            DrawCenterCircles(g, new Pen(Color.White, 2f));
            DrawCornerCircles(g, new Pen(Color.White, 2f));
            DrawBitmap(g, WithPadding(_info.SymbolTopRect, 0.5), LogoResources.infinity_blue_shadow);
            DrawText(g, _info.SixthTopRect, "Geometry", Brushes.White, null);
            DrawResolution(g, _info.SixthBottomRect, Brushes.White, null);
            // Drawn last so the coloured edge lines are not covered by the circles or the
            // diagonals.
            DrawColorOutline(g);

            return bitmap;
        }

        /// <summary>Draws 8 equally sized grayscale bars from black to white in a color gradient to check color reproduction</summary>
        public Bitmap GenerateGrayscale()
        {
            var bitmap = new Bitmap(_info.Width, _info.Height);
            var g = Graphics.FromImage(bitmap);
            DrawBackground(g, Color.Black);
            DrawGrayscale(g);
            DrawBitmap(g, WithPadding(_info.MiddleTwoBarsTop, 0.1), LogoResources.infinity_white_shadow);
            DrawTextShadow(g, _info.SixthTopRect, "Grayscale", Brushes.White, Brushes.Black);
            DrawResolutionShadow(g, _info.SixthBottomRect, Brushes.White, Brushes.Black);

            return bitmap;
        }

        /// <summary>Draws color phase testpattern to adjust white balance</summary>
        public Bitmap GeneratePhase()
        {
            var bitmap = new Bitmap(_info.Width, _info.Height);
            var g = Graphics.FromImage(bitmap);
            DrawBackground(g, Color.Black);
            DrawOutline(g, Pens.White);
            int boxSize = GetPhaseBoxSize();
            // Pattern fills come first and the grid is drawn over them with the same box size, so
            // grid lines frame each filled box.
            DrawPhase(g, boxSize);
            DrawGrid(g, Pens.White, boxSize);
            DrawBitmap(g, WithPadding(_info.SymbolTopRect, 0.5), LogoResources.infinity_white_shadow);
            DrawText(g, _info.SixthTopRect, "Phase", Brushes.White, Brushes.Black);
            DrawResolution(g, _info.SixthBottomRect, Brushes.White, Brushes.Black);

            return bitmap;
        }

        /// <summary>Draws fine pixel raster pattern to check overscan</summary>
        public Bitmap GeneratePixelRasterFine()
        {
            // Levels 0 to 3 select both the box size passed to GetBoxSize and the name Low, Med,
            // High or Fine.
            return GeneratePixelRaster(3);
        }

        /// <summary>Draws high pixel raster pattern to check overscan</summary>
        public Bitmap GeneratePixelRasterHigh()
        {
            return GeneratePixelRaster(2);
        }

        /// <summary>Draws low pixel raster pattern to check overscan</summary>
        public Bitmap GeneratePixelRasterLow()
        {
            return GeneratePixelRaster(0);
        }

        /// <summary>Draws medium pixel raster pattern to check overscan</summary>
        public Bitmap GeneratePixelRasterMed()
        {
            return GeneratePixelRaster(1);
        }

        private void DrawBackground(Graphics g, Color c)
        {
            g.Clear(c);
        }

        private void DrawBitmap(Graphics g, Rectangle r, Bitmap b)
        {
            // The current interpolation mode is saved and restored, so the bicubic setting applies
            // only to this logo draw.
            var mode = g.InterpolationMode;
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            g.DrawImage(b, LogoAspectRect(r, b.Width, b.Height));
            g.InterpolationMode = mode;
        }

        private void DrawCenterCircles(Graphics g, Pen pen)
        {
            g.DrawEllipse(pen, _info.Center100Rect);
            g.DrawEllipse(pen, _info.Center66Rect);
            g.DrawEllipse(pen, _info.Center33Rect);
        }

        private void DrawCenterCross(Graphics g, Pen pen)
        {
            // For a 1-pixel pen the lines go at W/2-1 and W/2. On a 1920-wide bitmap these are
            // columns 959 and 960, the two columns on either side of the exact centre.
            if (pen.Width <= 1f)
            {
                // little hack to make single pixel lines look brighter
                g.DrawLine(pen, _info.Width / 2 - 1, 0, _info.Width / 2 - 1, _info.Height);
                g.DrawLine(pen, _info.Width / 2, 0, _info.Width / 2, _info.Height);
                g.DrawLine(pen, 0, _info.Height / 2 - 1, _info.Width, _info.Height / 2 - 1);
                g.DrawLine(pen, 0, _info.Height / 2, _info.Width, _info.Height / 2);
            }
            else
            {
                g.DrawLine(pen, _info.Width / 2, 0, _info.Width / 2, _info.Height);
                g.DrawLine(pen, 0, _info.Height / 2, _info.Width, _info.Height / 2);
            }
        }

        private void DrawColorBars(Graphics g)
        {
            // top half, bright to dark
            var x = 0;
            // barWidth is W/8 rounded down. On a 1366-wide screen the bars are 170 wide and the
            // last 6 columns stay black. With an odd height, the bottom half also leaves the last
            // row black.
            var h = _info.Height / 2;
            var barWidth = _info.Width / 8;
            foreach (var b in ColorBarBrushes)
            {
                g.FillRectangle(b, new Rectangle(x, 0, barWidth, h));
                x += barWidth;
            }

            // bottom half, dark to bright
            x = 0;
            // Reverse gives black-to-white order, so each column has contrasting colours above and
            // below the middle.
            foreach (var b in ColorBarBrushes.Reverse())
            {
                g.FillRectangle(b, new Rectangle(x, h, barWidth, h));
                x += barWidth;
            }

            var wInner = _info.Width / 64; // barWidth is 8x wInner
            var hInner = _info.Height / 64;

            // The small blocks sit inside the bands from H/3 to H/2 and from H/2 to 2H/3, inset by
            // W/64 and H/64 on each side. At 1920x1080, wInner is 30 and hInner is 16, each block
            // is 180x148, and block i starts at x = 240i + 30, with the top row at y = 376.
            var topBlockY = _info.Height / 3 + hInner;
            var bottomBlockY = _info.Height / 2 + hInner;

            var wBlock = _info.Width / 8 - 2 * wInner;
            var hBlock = _info.Height / 6 - 2 * hInner;

            // The band is filled first so the gaps between blocks show plain black behind them.
            g.FillRectangle(Brushes.Black, _info.MiddleTwoBarsTop);
            for (int i = 0; i < 8; i++)
            {
                // Top blocks run from grey 56 down to 0 in steps of 8; near-black steps show
                // whether the display crushes dark tones.
                var gray = (7 - i) * 8;
                var shade = new SolidBrush(Color.FromArgb(255, gray, gray, gray));
                g.FillRectangle(shade, new Rectangle(barWidth * i + wInner, topBlockY, wBlock, hBlock));
            }

            g.FillRectangle(Brushes.White, _info.MiddleTwoBarsBottom);
            for (int i = 0; i < 8; i++)
            {
                // Bottom blocks run from 199 up to 255 in steps of 8, on a white band, to show
                // near-white clipping.
                var gray = 255 - (7 - i) * 8;
                var shade = new SolidBrush(Color.FromArgb(255, gray, gray, gray));
                g.FillRectangle(shade, new Rectangle(barWidth * i + wInner, bottomBlockY, wBlock, hBlock));
            }
        }

        private void DrawColorGradients(Graphics g)
        {
            // Both gradient bands are H/3 high. The top band starts at H/6 and the bottom band at
            // H/2, leaving the top and bottom sixths uncovered.
            var x = 0;
            var colorWidth = _info.Width / 8;
            var gap = _info.Height / 6;
            var bottomBarY = _info.Height / 2;
            var h = _info.Height / 3;
            foreach (var c in ColorBarColors)
            {
                // top bar, white to colored
                var topBrush = new LinearGradientBrush(new Point(x, gap - 1), new Point(x, gap + h + 1), Color.White, c);
                // The gradient endpoints lie one pixel beyond the filled area, so the edge rows
                // stay inside the colour span and do not take on the brush's wrapped colour. The
                // extra row in the fill closes rounding gaps: at H=1000 the top band covers rows
                // 166 to 499 and the bottom band starts at 500.
                g.FillRectangle(topBrush, new Rectangle(x, gap, colorWidth, h + 1));

                // bottom bar, colored to black
                var bottomBrush = new LinearGradientBrush(new Point(x, bottomBarY - 1), new Point(x, bottomBarY + h + 1), c, Color.Black);
                g.FillRectangle(bottomBrush, new Rectangle(x, bottomBarY, colorWidth, h));

                x += colorWidth;
            }
        }

        private void DrawColorOutline(Graphics g)
        {
            // Coordinates use W-1 and H-1 so the lines fall on the last pixel row and column
            // inside the bitmap. The left and top edges are blue; the green line drawn second
            // covers the bottom and right edges and the two shared corners.
            g.DrawLines(Pens.Blue, new[] {
                new Point(0, _info.Height - 1),
                new Point(0, 0),
                new Point(_info.Width - 1, 0)
            });

            g.DrawLines(Pens.Green, new[] {
                new Point(0, _info.Height - 1),
                new Point(_info.Width - 1, _info.Height - 1),
                new Point(_info.Width - 1, 0)
            });
        }

        private void DrawCornerCircles(Graphics g, Pen pen)
        {
            g.DrawEllipse(pen, _info.CornerTlRect);
            g.DrawEllipse(pen, _info.CornerTrRect);
            g.DrawEllipse(pen, _info.CornerBlRect);
            g.DrawEllipse(pen, _info.CornerBrRect);
        }

        private void DrawDiagonalCross(Graphics g, Pen pen)
        {
            // Corner-to-corner lines using the last pixel coordinates, so they end exactly in the
            // corner pixels.
            g.DrawLine(pen, 0, 0, _info.Width - 1, _info.Height - 1);
            g.DrawLine(pen, 0, _info.Height - 1, _info.Width - 1, 0);
        }

        private void DrawGrayscale(Graphics g)
        {
            // draw a linear gradiend on the whole screen, use black and white as colors
            g.FillRectangle(new LinearGradientBrush(new Point(0, 0), new Point(_info.Width, 0), Color.White, Color.Black), _info.FullRect);

            // draw 8 shades in equal sized bars. do not use complete width so the colors are less interfered by the gradient
            var y = _info.Height / 6;
            // The height is divided before multiplying. At 1080, barHeight is 360*2 = 720 and the
            // bars cover rows 180 to 899, leaving the gradient visible above and below.
            var barWidth = _info.Width / 8;
            var barHeight = _info.Height / 3 * 2;

            var index = 0;
            foreach (var gray in GrayscaleShades)
            {
                // The shades run black to white from left to right, the reverse of the background
                // gradient.
                var bar = new Rectangle(index * barWidth, y, barWidth, barHeight);
                var shade = new SolidBrush(Color.FromArgb(255, gray, gray, gray));
                g.FillRectangle(shade, bar);
                index++;
            }
        }

        private void DrawGrid(Graphics g, Pen pen, int boxSize)
        {
            // reducedRect shrinks each box by one pixel, so each outline spans exactly boxSize
            // pixels and neighbouring outlines sit in adjacent pixels instead of overlapping.
            foreach (GridRect r in GetGridRects(boxSize, true))
            {
                g.DrawRectangle(pen, r.Rect);
            }
        }

        private void DrawOutline(Graphics g, Pen pen)
        {
            g.DrawRectangle(pen, _info.FullRect);
        }

        private void DrawPhase(Graphics g, int boxSize)
        {
            var columns = 6;
            var rows = 4;
            // Boxes whose midpoints are within 5% of the left or right edge, or 10% of the top or
            // bottom, are skipped. So is any row whose midpoint rounds to 0.5 at one decimal,
            // which leaves an empty band across the vertical middle.
            foreach (var gRect in GetGridRects(boxSize, false).Where(r => r.X > 0.05 && r.X < 0.95 && r.Y > 0.1 && r.Y < 0.9 && Math.Round(r.Y, 1) != 0.5))
            {
                var column = (int)Math.Floor(gRect.X * columns);
                var row = (int)Math.Floor(gRect.Y * rows);
                // The screen is split into 6 by 4 regions, and the 12 patterns repeat twice over
                // them. A midpoint at (0.4, 0.3) gives column 2 and row 1, so index (2 + 6) % 12 = 8.
                var idx = (column + columns * row) % PhasePatterns.Length;
                // A new TextureBrush tiles the whole pattern bitmap across the box.
                var pattern = PhasePatterns[idx];
                var texture = new TextureBrush(pattern, WrapMode.Tile, new Rectangle(0, 0, pattern.Width, pattern.Height));
                g.FillRectangle(texture, gRect.Rect);
            }
        }

        private void DrawResolution(Graphics g, Rectangle r, Brush textBrush, Brush bg = null)
        {
            // Produces captions such as "1920 x 1080 PIXEL".
            DrawText(g, r, _info.Width + " x " + _info.Height + " PIXEL", textBrush, bg);
        }

        private void DrawResolutionShadow(Graphics g, Rectangle r, Brush textBrush, Brush bg)
        {
            DrawTextShadow(g, r, _info.Width + " x " + _info.Height + " PIXEL", textBrush, bg);
        }

        private void DrawText(Graphics g, Rectangle r, string text, Brush textBrush, Brush bg = null)
        {
            // The font height is 5% of the bitmap height in pixels, for example 54 px at 1080. The
            // text is centred on the middle of r.
            var size = (float)(_info.Height * 0.05);
            var font = new Font(FontFamily.GenericSansSerif, size, GraphicsUnit.Pixel);
            var format = new StringFormat { LineAlignment = StringAlignment.Center, Alignment = StringAlignment.Center };
            if (bg != null)
            {
                // The string is measured with a 20000-pixel width limit so it does not wrap. The
                // background box is the measured size, centred on the same point as the text.
                var measured = g.MeasureString(text, font, 20000, format);
                var textSize = new Size((int)Math.Round(measured.Width), (int)Math.Round(measured.Height));
                g.FillRectangle(bg, new Rectangle(r.Left + r.Width / 2 - textSize.Width / 2, r.Top + r.Height / 2 - textSize.Height / 2, textSize.Width, textSize.Height));
            }
            g.DrawString(text, font, textBrush, r.X + r.Width / 2f, r.Y + r.Height / 2f, format);
        }

        private void DrawTextShadow(Graphics g, Rectangle r, string text, Brush textBrush, Brush bg)
        {
            var size = (float)(_info.Height * 0.05);
            var font = new Font(FontFamily.GenericSansSerif, size, GraphicsUnit.Pixel);
            var format = new StringFormat { LineAlignment = StringAlignment.Center, Alignment = StringAlignment.Center };
            if (bg != null)
            {
                // Here bg acts as a drop shadow: the same string drawn 2 pixels right and down,
                // under the main text.
                g.DrawString(text, font, bg, r.X + r.Width / 2f + 2f, r.Y + r.Height / 2f + 2f, format);
            }
            g.DrawString(text, font, textBrush, r.X + r.Width / 2f, r.Y + r.Height / 2f, format);
        }

        private Bitmap GeneratePixelRaster(int level)
        {
            var levelName = new[] { "Low", "Med", "High", "Fine" };
            try
            {
                var bitmap = new Bitmap(_info.Width, _info.Height);
                var g = Graphics.FromImage(bitmap);

                // matrix
                DrawBackground(g, Color.Black);
                DrawDiagonalCross(g, new Pen(Color.White, 2f));
                DrawGrid(g, Pens.White, _info.GetBoxSize(level));

                // circles
                DrawCenterCircles(g, new Pen(Color.White, 2f));
                DrawCornerCircles(g, new Pen(Color.White, 2f));

                // logo
                DrawBitmap(g, WithPadding(_info.SymbolTopRect, 0.5), LogoResources.infinity_blue_shadow);
                DrawText(g, _info.SixthTopRect, "PixelRaster" + levelName[level], Brushes.White, Brushes.Black);
                DrawResolution(g, _info.SixthBottomRect, Brushes.White, Brushes.Black);
                DrawOutline(g, Pens.White);

                return bitmap;
            }
            catch (Exception ex)
            {
                // Wraps any failure with the bitmap size, level and level-0 box size, and keeps
                // the original exception as the inner exception.
                throw new Exception($"Failed Testpattern {_info.Width}x{_info.Height} at level {level} with boxSize:0 {_info.GetBoxSize(0)}", ex);
            }
        }

        private IEnumerable<int> GetBoxSizes()
        {
            for (int i = 0; i < 4; i++)
            {
                // Yields lazily in index order 0 to 3. A caller such as FirstOrDefault that stops
                // early never computes the later sizes.
                yield return _info.GetBoxSize(i);
            }
        }

        /// <summary>Generates an IEnumerable of rectangles. The grid position is the midpoint.</summary>
        private IEnumerable<GridRect> GetGridRects(int boxSize, bool reducedRect = false)
        {
            // reduce size on rectangles, when needed to give a better visual result
            var shrink = reducedRect ? 1 : 0;

            // boxSize must be positive, because the modulo throws DivideByZeroException for zero.
            // The width remainder is split so the grid is centred horizontally, and x starts one
            // box further left. At W=1920 with boxSize 100, the offset is 10 and columns start at
            // -90, 10 and so on up to 1910, giving a partial column at both edges.
            var halfBoxSize = boxSize / 2;
            var oddWidthOffset = _info.Width % boxSize / 2;
            for (int x = oddWidthOffset - boxSize; x < _info.Width; x += boxSize)
            {
                // Rows start at 0 and continue while y <= Height, so the last row can extend past
                // the bottom and is clipped.
                for (int y = 0; y <= _info.Height; y += boxSize)
                {
                    // The midpoint is a fraction of the bitmap size and can be negative or above 1
                    // for partial edge boxes. At W=1920, the -90 column gives (-90+50)/1920, about
                    // -0.02.
                    yield return new GridRect((x + halfBoxSize) / (float)_info.Width, (y + halfBoxSize) / (float)_info.Height, new Rectangle(x, y, boxSize - shrink, boxSize - shrink));
                }
            }
        }

        private int GetPhaseBoxSize()
        {
            // Accepts the first size up to H/8, for example 135 at a height of 1080. A matching
            // size of 0 cannot be told apart from "none found" and also leads to the fallback.
            var boxSize = GetBoxSizes().FirstOrDefault(b => b < _info.Height / 8 + 1); // lines should be smaller than 1/8 of lenght, unless too big
            if (boxSize != 0)
            {
                return boxSize;
            }
            return _info.GetBoxSize(0); // all sizes fail, return smallest
        }

        /// <summary>Resizes the logo to fit the rectangle without distorting it, then places it in the center.</summary>
        private Rectangle LogoAspectRect(Rectangle r, int srcWidth, int srcHeight)
        {
            // Scales by the smaller ratio so the logo fits both dimensions. An 800x400 logo in a
            // 400x300 rectangle gives factors 0.5 and 0.75, so it is drawn at 400x200 and moved
            // down by 50 to centre it.
            var factor = Math.Min((double)r.Width / srcWidth, (double)r.Height / srcHeight);
            var w = (int)Math.Round(srcWidth * factor);
            var h = (int)Math.Round(srcHeight * factor);

            return new Rectangle(r.Left + (r.Width - w) / 2, r.Top + (r.Height - h) / 2, w, h);
        }

        /// <summary>Adds padding on the right, left and top, bottom by the supplied factor of the rectangle's width, height.</summary>
        private Rectangle WithPadding(Rectangle r, double factor)
        {
            // The padding total is rounded down from the rectangle's own size, so a factor of 0.5
            // halves each dimension.
            return WithPadding(r, (int)Math.Floor(r.Width * factor), (int)Math.Floor(r.Height * factor));
        }

        /// <summary>Adds padding on the right, left and top, bottom with pixel sizes</summary>
        private Rectangle WithPadding(Rectangle r, int padHorizontalTotal, int padVerticalTotal)
        {
            // Half of each total goes on each side. An odd total leaves the extra pixel on the
            // right or bottom: a total of 5 gives 2 on the left and 3 on the right.
            var padX = padHorizontalTotal / 2;
            var padY = padVerticalTotal / 2;
            return new Rectangle(r.X + padX, r.Y + padY, r.Width - padHorizontalTotal, r.Height - padVerticalTotal);
        }

        /// <summary>
        /// A grid box in pixels, paired with its midpoint as a fraction of the bitmap width and
        /// height; DrawPhase uses the fractions to filter boxes and pick a region.
        /// </summary>
        private class GridRect
        {
            public Rectangle Rect { get; }

            public float X { get; }

            public float Y { get; }

            public GridRect(float x, float y, Rectangle rect)
            {
                X = x;
                Y = y;
                Rect = rect;
            }
        }
    }
}
