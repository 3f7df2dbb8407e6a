/*
 * Anything that paints itself onto a supplied Graphics surface.
 */
using System.Drawing;

namespace Sellaza.OledDalneLio.Interfaces
{
    public interface IDrawable
    {
        void Draw(Graphics g);
    }
}
