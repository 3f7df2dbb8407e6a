/*
 * Holds display brightness and contrast as percentages, starting at 50 and 30, and sends them to
 * the device on request.
 */
using Sellaza.Device.Coousb.Device;
using Sellaza.OledDalneLio.SysConfigInterface;

namespace Sellaza.PBDisplay.Providers
{
    public class DisplaySettingProvider : IDisplaySettings
    {
        public DisplaySettingProvider(DisplayDevice device)
        {
            Device = device;
        }


        private DisplayDevice Device { get; set; }

        public float Brightness { get; set; } = 50;

        public float Contrast { get; set; } = 30;

        public bool SetDisplaySettings()
        {
            // Scaled to fractions, so 50 is sent as 0.5; the result is always true.
            Device.SetDisplaySettings(Brightness / 100, Contrast / 100);
            return true;
        }
    }
}
