/*
 * Six NetLink input sources: two analog buses, two digital buses and the two digital bus encoders.
 */
namespace Sellaza.Net.Protocol.NetLink
{
    public enum NetLinkInputSourceEnum
    {
        AnalogBus1,
        AnalogBus2,
        DigitalBus1,
        DigitalBus2,
        DigitalBus1Encoder,
        DigitalBus2Encoder,
    }
}
