using System;
using System.Drawing;
using Sellaza.OledDalneLio.Enums;
using Sellaza.OledDalneLio.Interfaces;

namespace Sellaza.OledDalneLio.Controls
{
    /// <summary>
    /// button control
    /// </summary>
    public class PbButton : IControl, IControlable
    {
        /// <summary>
        /// This field is set once in the constructor and is the text Draw renders; the public Text
        /// property is separate and is not drawn.
        /// </summary>
        private string _text;

        /// <summary>
        /// The return value of the handler becomes the return value of Press, so the handler
        /// decides what the caller does after the press.
        /// </summary>
        private readonly Func<bool> _pressHandler;

        /// <summary>
        /// Indicate the control is focused or not
        /// </summary>
        public bool IsFocused { get; set; }

        /// <summary>
        /// text/value that has to shown on Control
        /// </summary>
        public string Text { get; set; }

        /// <summary>
        /// Indicate the control is enabled or not
        /// </summary>
        public bool IsEnabled { get; set; } = true;

        /// <summary>
        /// PbButton Constructor
        /// </summary>
        /// <param name="text">string</param>
        /// <param name="pressHandler">Delegate</param>
        public PbButton(string text, Func<bool> pressHandler)
        {
            _text = text;
            _pressHandler = pressHandler;
        }

        /// <summary>
        /// Draw button on the specified graphics according to the Coordinates
        /// </summary>
        /// <param name="graphics">graphics the draw method against</param>
        /// <param name="pen">the border pen</param>
        /// <param name="font">font used by the button</param>
        /// <param name="format">StringFormat control the text dispaly</param>
        /// <param name="xCoordinate">xCoordinate is top-left cornor x coordinate</param>
        /// <param name="yCoordinate">yCoordinate is top-left cornor y coordinate</param>
        /// <param name="width">width indicate the control width</param>
        /// <param name="height">height indicate the control height</param>
        public void Draw(Graphics graphics, Pen pen, Font font, StringFormat format, int xCoordinate, int yCoordinate, int width,
            int height)
        {
            Brush borderBrush = Brushes.White;
            // Single-bit grid-fit text draws each pixel either fully on or fully off, with no grey
            // edges, which suits the monochrome panel.
            graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit;
            if (IsFocused)
            {
                // The fill is one pixel larger in each direction because DrawRectangle with the
                // same width and height covers width+1 by height+1 pixels. This makes the focused
                // fill cover the same area as the unfocused outline.
                graphics.FillRectangle(borderBrush, xCoordinate, yCoordinate, width + 1, height + 1);
                // After the white fill the text has to be drawn black to stay visible; this gives
                // the inverted look of a focused button.
                borderBrush = Brushes.Black;
            }
            else
            {
                graphics.DrawRectangle(pen, xCoordinate, yCoordinate, width, height);
            }

            // The point is the centre of the box plus one pixel, so the text is centred only if
            // the caller's StringFormat centres on that point.
            graphics.DrawString(_text, font,
                borderBrush,
                new PointF(xCoordinate + width / 2 + 1, yCoordinate + height / 2 + 1),
                format);
        }

        /// <summary>
        /// Draw way-finding button on the specified graphics according to the Coordinates
        /// </summary>
        /// <param name="graphics"> graphics the draw method against</param>
        /// <param name="pen">the border pen</param>
        /// <param name="font">font used by the button</param>
        /// <param name="nav">nav is the direction indicate the arrows</param>
        /// <param name="xCoordinate">xCoordinate is top-left cornor x coordinate</param>
        /// <param name="yCoordinate">yCoordinate is top-left cornor y coordinate</param>
        /// <param name="width">width indicate the control width</param>
        /// <param name="height">height indicate the control height</param>
        /// <param name="screenMode">screen mode selecting the arrow geometry</param>
        public void DrawNav(Graphics graphics, Pen pen, Font font, Nav nav, int xCoordinate, int yCoordinate, int width,
            int height, int screenMode)
        {
            Brush borderBrush = Brushes.White;
            Pen arrowPen = pen;
            graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit;
            if (IsFocused)
            {
                // This pen is replaced two lines below, so the arrow of a focused button is drawn
                // black on the white fill.
                arrowPen = new Pen(borderBrush);
                graphics.FillRectangle(borderBrush, xCoordinate, yCoordinate, width + 1, height + 1);
                borderBrush = Brushes.Black;
                arrowPen = new Pen(borderBrush);
            }
            else
            {
                graphics.DrawRectangle(pen, xCoordinate, yCoordinate, width, height);
            }

            // The four points make two line segments, 0 to 1 and 2 to 3, and each arrow shape is
            // drawn with those two strokes.
            Point[] lineCoordinates = new Point[4];
            // For select, points 1 and 2 are the same, so the two strokes meet and form a check
            // mark. The offsets differ between the two screen modes so the mark fits each button
            // size.
            if (nav == Nav.select)
            {
                if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
                {
                    lineCoordinates[0] = new Point(xCoordinate + 4, yCoordinate + height / 2 + 2);
                    lineCoordinates[1] = new Point(xCoordinate + width / 2 - 3, yCoordinate + height / 2 + 5);
                    lineCoordinates[2] = lineCoordinates[1];
                    lineCoordinates[3] = new Point(xCoordinate + width - 5, yCoordinate + 4);
                }
                else
                {
                    lineCoordinates[0] = new Point(xCoordinate + 2, yCoordinate + height / 2 + 2);
                    lineCoordinates[1] = new Point(xCoordinate + width / 2 - 2, yCoordinate + height / 2 + 5);
                    lineCoordinates[2] = lineCoordinates[1];
                    lineCoordinates[3] = new Point(xCoordinate + width - 3, yCoordinate + 5);
                }
            }
            else if (nav == Nav.cancel)
            {
                if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
                {
                    lineCoordinates[0] = new Point(xCoordinate + 6, yCoordinate + 3);
                    lineCoordinates[1] = new Point(xCoordinate + width - 5, yCoordinate + height - 3);
                    lineCoordinates[2] = new Point(xCoordinate + width - 5, yCoordinate + 3);
                    lineCoordinates[3] = new Point(xCoordinate + 6, yCoordinate + height - 3);
                }
                else
                {
                    lineCoordinates[0] = new Point(xCoordinate + 3, yCoordinate + 3);
                    lineCoordinates[1] = new Point(xCoordinate + width - 3, yCoordinate + height - 3);
                    lineCoordinates[2] = new Point(xCoordinate + width - 3, yCoordinate + 3);
                    lineCoordinates[3] = new Point(xCoordinate + 3, yCoordinate + height - 3);
                }
            }
            else
            {
                // Every nav value other than select and cancel draws a left-pointing chevron.
                // Points 0 and 2 are the same left tip.
                if (screenMode == (int)ScreenModeEnum.ScreenMode256x64)
                {
                    lineCoordinates[0] = new Point(xCoordinate + 7, yCoordinate + height / 2);
                    lineCoordinates[1] = new Point(xCoordinate + width - 9, yCoordinate + 3);
                    lineCoordinates[2] = lineCoordinates[0];
                    lineCoordinates[3] = new Point(xCoordinate + width - 9, yCoordinate + height - 4);
                }
                else
                {
                    lineCoordinates[0] = new Point(xCoordinate + 5, yCoordinate + height / 2);
                    lineCoordinates[1] = new Point(xCoordinate + width - 5, yCoordinate + 2);
                    lineCoordinates[2] = lineCoordinates[0];
                    lineCoordinates[3] = new Point(xCoordinate + width - 5, yCoordinate + height - 3);
                }
            }

            graphics.DrawLine(arrowPen, lineCoordinates[0], lineCoordinates[1]);
            graphics.DrawLine(arrowPen, lineCoordinates[2], lineCoordinates[3]);
        }

        public void OnEnter()
        {
        }

        public void OnLeave()
        {
        }

        /// <summary>
        /// OnPress
        /// </summary>
        public bool Press()
        {
            // If the button was made with a null handler, this call throws NullReferenceException.
            return _pressHandler();
        }

        /// <summary>
        /// RightNavigation
        /// </summary>
        public bool RightNavigation()
        {
            // A button has no inner parts to move between, so it always refuses left and right
            // navigation and leaves it to the page.
            return false;
        }

        /// <summary>
        /// LeftNavigation
        /// </summary>
        public bool LeftNavigation()
        {
            return false;
        }
    }
}
