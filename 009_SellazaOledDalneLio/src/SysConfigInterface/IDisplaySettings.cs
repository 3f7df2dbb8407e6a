/*
 * Brightness and contrast values, applied through SetDisplaySettings, which returns a bool.
 */
namespace Sellaza.OledDalneLio.SysConfigInterface
{
    public interface IDisplaySettings
    {
        float Brightness { get; set; }

        float Contrast { get; set; }

        bool SetDisplaySettings();
    }
}
