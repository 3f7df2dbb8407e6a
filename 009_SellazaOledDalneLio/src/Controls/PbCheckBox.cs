using System.Drawing;
using System.Drawing.Text;
using Sellaza.OledDalneLio.Interfaces;

namespace Sellaza.OledDalneLio.Controls
{
    /// <summary>
    /// PbCheckBox
    /// </summary>
    public class PbCheckBox : IControl, IControlable
    {
        /// <summary>
        /// Text/Value
        /// </summary>
        private readonly string _text;

        /// <summary>
        /// IsSelected
        /// </summary>
        public bool IsSelected { get; set; }

        /// <summary>
        /// IsFocused
        /// </summary>
        public bool IsFocused { get; set; }

        /// <summary>
        /// Indicate the control is enabled or not
        /// </summary>
        public bool IsEnabled { get; set; } = true;

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="text">text shown beside the check box</param>
        public PbCheckBox(string text)
        {
            // The label is fixed when the box is made; nothing in this class changes it later.
            _text = text;
        }

        /// <summary>
        /// draw checkbox on the specified graphics according to the Coordinates
        /// </summary>
        /// <param name="graphics">graphics the draw method against</param>
        /// <param name="pen">the border pen</param>
        /// <param name="font">font used by the button</param>
        /// <param name="stringFormat">StringFormat control the text dispaly</param>
        /// <param name="xCoordinate">xCoordinate is top-left cornor x coordinate</param>
        /// <param name="yCoordinate">yCoordinate is top-left cornor y coordinate</param>
        /// <param name="width">width indicate the control width</param>
        /// <param name="height">height indicate the control height</param>
        public void Draw(Graphics graphics, Pen pen, Font font, StringFormat stringFormat, int xCoordinate, int yCoordinate,
            int width, int height)
        {
            // The focus mark is a bar under the box, starting one pixel below it and two pixels
            // high, and it is drawn only when the box is both focused and enabled.
            if (IsFocused && IsEnabled)
            {
                graphics.DrawRectangle(pen, xCoordinate, yCoordinate + height + 1, width, 2);
            }

            if (IsSelected)
            {
                // The fill is inset by 2 pixels at the top left, and its size is cut by only 2, so
                // it reaches the border line on the right and bottom.
                graphics.FillRectangle(Brushes.White, xCoordinate + 2, yCoordinate + 2, width - 2, height - 2);
            }

            graphics.DrawRectangle(pen, xCoordinate, yCoordinate, width, height);

            graphics.TextRenderingHint = TextRenderingHint.SingleBitPerPixelGridFit;
            // The text starts 5 pixels right of the box and 5 pixels down from its top. The
            // caller's StringFormat decides how the text lines up on that point.
            graphics.DrawString(_text,
                font,
                Brushes.White,
                new PointF(xCoordinate + width + 5, yCoordinate + 5),
                stringFormat);
        }

        /// <summary>
        /// draw checkbox on the specified graphics according to the Coordinates
        /// </summary>
        /// <param name="graphics">graphics the draw method against</param>
        /// <param name="pen">the border pen</param>
        /// <param name="font">font used by the button</param>
        /// <param name="stringFormat">StringFormat control the text dispaly</param>
        /// <param name="centerX">circle center x coordinate</param>
        /// <param name="centerY">circle center y coordinate</param>
        /// <param name="radius">a radius is a line segment that extends from the center of a circle to its edge</param>
        /// <param name="width">width indicate the control width</param>
        /// <param name="height">height indicate the control height</param>
        public void DrawRound(Graphics graphics, Pen pen, Font font, StringFormat stringFormat, int centerX, int centerY, int radius, int width, int height)
        {
            graphics.TextRenderingHint = TextRenderingHint.SingleBitPerPixelGridFit;
            if (IsFocused && IsEnabled)
            {
                // The white highlight starts two radii left of the centre and three pixels below
                // the point two radii above it. Example: centre (20, 30) with radius 4 gives a top
                // left of (12, 25).
                graphics.FillRectangle(Brushes.White, centerX - 2 * radius, centerY - 2 * radius + 3, width, height);
                // Each call creates a new Pen and it is never disposed.
                graphics.DrawEllipse(new Pen(Brushes.Black), centerX - radius, centerY - radius, radius + radius,
                    radius + radius);
                graphics.DrawString(_text, font, Brushes.Black, new PointF(centerX + radius + 2, centerY - radius - 1));
                if (IsSelected)
                {
                    // The dot is made one pixel smaller in radius, which leaves a gap between the
                    // dot and the ring outline.
                    radius--;
                    graphics.FillEllipse(Brushes.Black, centerX - radius, centerY - radius, radius + radius, radius + radius);
                }
            }
            else
            {
                graphics.DrawEllipse(pen, centerX - radius, centerY - radius, radius + radius, radius + radius);
                graphics.DrawString(_text, font, Brushes.White, new PointF(centerX + radius + 2, centerY - radius - 1));
                if (IsSelected)
                {
                    radius--;
                    // Writing 2 * radius here and radius + radius above gives the same size.
                    graphics.FillEllipse(Brushes.White, centerX - radius, centerY - radius, 2 * radius, 2 * radius);
                }
            }
           }

        /// <summary>
        /// LeftNavigation
        /// </summary>
        public bool LeftNavigation()
        {
            return false;
        }

        public void OnEnter()
        {
        }

        public void OnLeave()
        {
        }

        /// <summary>
        /// Select the check box
        /// </summary>
        public bool Press()
        {
            // Pressing only ever selects the box, it never clears it; clearing it, for example to
            // make a group act like radio buttons, has to be done by the caller.
            IsSelected = true;
            return true;
        }

        /// <summary>
        /// RightNavigation
        /// </summary>
        public bool RightNavigation()
        {
            return false;
        }

    }
}
