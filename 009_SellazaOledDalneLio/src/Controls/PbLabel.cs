using System.Drawing;
using Sellaza.OledDalneLio.Interfaces;

namespace Sellaza.OledDalneLio.Controls
{
    /// <summary>
    /// PbLabel
    /// </summary>
    public class PbLabel : IControl
    {
        /// <summary>
        /// Text/Value
        /// </summary>
        public string ValueText { get; set; }

        /// <summary>
        /// IsFocused
        /// </summary>
        public bool IsFocused { get; set; }

        /// <summary>
        /// IsEnabled
        /// </summary>
        public bool IsEnabled { get; set; }

        /// <summary>
        /// PbLabel Constructor
        /// </summary>
        /// <param name="str">string</param>
        public PbLabel(string str)
        {
            // IsEnabled is never set here, so a new label starts with IsEnabled false. Draw does
            // not check it.
            ValueText = str;
        }

        /// <summary>
        /// Draw lable on the specified graphics according to the Coordinates
        /// </summary>
        /// <param name="graphics">graphics the draw method against</param>
        /// <param name="pen">BorderPen</param>
        /// <param name="font">Font</param>
        /// <param name="stringFormat">StringFormat control the text dispaly</param>
        /// <param name="xCoordinate">xCoordinate is top-left cornor x coordinate</param>
        /// <param name="yCoordinate">yCoordinate is top-left cornor y coordinate</param>
        /// <param name="width">width indicate the control width</param>
        /// <param name="height">height indicate the control height</param>
        public void Draw(Graphics graphics, Pen pen, Font font, StringFormat stringFormat, int xCoordinate, int yCoordinate,
            int width, int height)
        {
            // Text drawn inside a rectangle is wrapped and clipped to that rectangle, so a long
            // value is cut off and does not run into nearby controls.
            Rectangle rec = new Rectangle(xCoordinate, yCoordinate, width, height);
            graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit;
            // The label always draws white text with no box and ignores IsFocused and the pen, so
            // a focused label looks the same as any other.
            graphics.DrawString(ValueText, font, Brushes.White, rec, stringFormat);
        }
    }
}
