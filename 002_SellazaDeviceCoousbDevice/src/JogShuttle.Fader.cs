/*
 * Copies one fader's state from a jog-shuttle reading: its two key flags and its position.
 */
using Sellaza.Device.Coousb.Native;

namespace Sellaza.Device.Coousb.Device
{
    public partial class JogShuttle
    {
        private partial class Fader
        {
            internal void Update(FaderJog.JogShuttleData data)
            {
                TopKey = data.Key.HasFlag(_topKey);
                BottomKey = data.Key.HasFlag(_bottomKey);
                // Index 0 reads Fader1; any other index reads Fader2.
                Value = _index == 0 ? data.Fader1 : data.Fader2;
            }
        }
    }
}
