/*
 * Carries the decoded sample values of one input source; IsDataMessage is true so NetLinkDevice
 * treats it as proof that data is flowing.
 */
using System;

namespace Sellaza.Net.Protocol.NetLink
{
    public class NetLinkDataMessage : INetLinkMessage
    {
        public bool IsDataMessage { get; set; }
        public NetLinkInputSourceEnum InputSource { get; set; }
        public int[] Values { get; set; }

        public NetLinkDataMessage(NetLinkInputSourceEnum inputSrc, int[] values)
        {
            IsDataMessage = true;
            InputSource = inputSrc;
            Values = values;
        }

        public override string ToString()
        {
            // Values 1, 2 and 3 from AnalogBus1 print as "[NetLinkDataMessage: AnalogBus1 -
            // 1:2:3]".
            return string.Format($"[NetLinkDataMessage: {InputSource} - {String.Join(":", Values)}]");
        }
    }
}
