using Sellaza.Device.Coousb.Device;

namespace Sellaza.Device.Coousb
{
    /// <summary>
    /// Holds the panel devices; the display is started by its user.
    /// </summary>
    public class DeviceManager
    {
        public DisplayDevice DisplayDevice { get; } = new DisplayDevice();
    }
}
