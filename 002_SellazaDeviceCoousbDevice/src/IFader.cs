/*
 * Contract for a fader: two key flags, a position Value and a blue LED setter.
 */
namespace Sellaza.Device.Coousb.Device
{
    public interface IFader
    {
        bool TopKey { get; }
        bool BottomKey { get; }
        ushort Value { get; }
        void SetBlueLed(byte value);
    }
}
