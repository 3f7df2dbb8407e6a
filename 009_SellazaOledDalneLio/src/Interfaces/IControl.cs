/*
 * Drawing contract: a control paints into the given rectangle with the caller's pen, font and
 * format.
 */
using System.Drawing;

namespace Sellaza.OledDalneLio.Interfaces
{
    internal interface IControl
    {
        bool IsFocused { get; set; }

        bool IsEnabled { get; set; }

        void Draw(Graphics graphics, Pen pen, Font font, StringFormat stringFormat, int x_coordinate, int y_coordinate, int width, int height);
    }
}
