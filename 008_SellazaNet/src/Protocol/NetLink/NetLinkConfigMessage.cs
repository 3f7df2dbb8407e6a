/*
 * Holds a device configuration parsed by NetLinkDecoder from a reply starting with "CV": the state
 * of the two analog and two digital buses, the unit count of each digital bus, and four encoder
 * values per digital bus. The raw reply text is kept and returned by ToString.
 */
namespace Sellaza.Net.Protocol.NetLink
{
    public class NetLinkConfigMessage : INetLinkMessage
    {
        /// <summary>
        /// Full raw reply text, returned unchanged by ToString.
        /// </summary>
        string _dataString;

        public bool IsDataMessage { get; set; }

        public NetLinkBusState AnalogBus1State { get; set; }
        public NetLinkBusState AnalogBus2State { get; set; }
        public NetLinkBusState DigitalBus1State { get; set; }
        /// <summary>
        /// Set only when the bus line's third field is not "00"; otherwise it stays 0.
        /// </summary>
        public int DigitalBus1UnitCount { get; set; }
        /// <summary>
        /// Encoder fields hold the parsed value divided by 4 (integer division).
        /// </summary>
        public int DigitalBus1Encoder1 { get; set; }
        public int DigitalBus1Encoder2 { get; set; }
        public int DigitalBus1Encoder3 { get; set; }
        public int DigitalBus1Encoder4 { get; set; }
        public NetLinkBusState DigitalBus2State { get; set; }
        public int DigitalBus2UnitCount { get; set; }
        public int DigitalBus2Encoder1 { get; set; }
        public int DigitalBus2Encoder2 { get; set; }
        public int DigitalBus2Encoder3 { get; set; }
        public int DigitalBus2Encoder4 { get; set; }

        public NetLinkConfigMessage(string dataString)
        {
            // False marks this as a configuration reply, which NetLinkDevice treats as the config
            // request having been answered.
            IsDataMessage = false;
            _dataString = dataString;
        }

        public override string ToString()
        {
            return _dataString;
        }
    }
}
