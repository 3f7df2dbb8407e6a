/*
 * Holds the fixed mapping for one extension fader: its Index, and the key masks and LED ids that
 * the fader uses.
 */
using Sellaza.Device.Coousb.Native;

namespace Sellaza.Device.Coousb.Device
{
    class FaderInfo
    {
        public FaderInfo(int index, FaderJog.FaderKey topKey, FaderJog.FaderKey bottomKey, FaderJog.FaderExtensionLed redLed, FaderJog.FaderExtensionLed blueLed)
        {
            Index = index;
            TopKey = topKey;
            BottomKey = bottomKey;
            RedLed = redLed;
            BlueLed = blueLed;
        }

        /// <summary>
        /// Ranges from 0 to 5 and selects Fader3 to Fader8 in FaderExtension.Update.
        /// </summary>
        public int Index { get; }
        public FaderJog.FaderKey TopKey { get; }
        public FaderJog.FaderKey BottomKey { get; }
        public FaderJog.FaderExtensionLed RedLed { get; }
        public FaderJog.FaderExtensionLed BlueLed { get; }
    }
}
