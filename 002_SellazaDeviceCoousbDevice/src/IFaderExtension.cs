/*
 * Contract that exposes the six extension faders, numbered 3 to 8, as IFader instances.
 */
namespace Sellaza.Device.Coousb.Device
{
    public interface IFaderExtension
    {
        IFader Fader3 { get; }
        IFader Fader4 { get; }
        IFader Fader5 { get; }
        IFader Fader6 { get; }
        IFader Fader7 { get; }
        IFader Fader8 { get; }
    }
}
