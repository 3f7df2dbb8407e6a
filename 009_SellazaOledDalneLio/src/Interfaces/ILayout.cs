/*
 * Returns a Bitmap for the requested width and height.
 */
using System.Drawing;

namespace Sellaza.OledDalneLio.Interfaces
{
    public interface ILayout
    {
        Bitmap Paint(int width, int height);
    }
}
