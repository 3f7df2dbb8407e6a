/*
 * Names the test pattern kinds with fixed integer values that do not follow declaration order.
 */
namespace Sellaza.Testpattern
{
    public enum PatternKind
    {
        PixelRasterHigh = 1,
        Calibrate = 7,
        Geometry = 2,
        Phase = 6,
        ColorBars = 3,
        ColorGradients = 4,
        Grayscale = 5,
        DesktopLogo = 0,
        Black = 8,
        PixelRasterLow = 9,
        PixelRasterMed = 10,
        PixelRasterFine = 11
    }
}
