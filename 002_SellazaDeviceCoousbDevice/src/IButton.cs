/*
 * Contract for a button that exposes its pressed State and an LED setter.
 */
namespace Sellaza.Device.Coousb.Device
{
    public interface IButton
    {
        void SetLed(byte value);
        bool State { get; }
    }
}
