/*
 * Page contract: paints to a Bitmap, takes left, right and press input, exposes its focus and can
 * reset.
 */
using System.Drawing;

namespace Sellaza.OledDalneLio.Interfaces
{
    public interface IPage
    {
        int FocusIndex { get; set; }

        Bitmap Paint();

        bool LeftNavigation();

        bool RightNavigation();

        bool Press();

        IControlable GetFocusedControl();

        void ResetPage();
    }
}
