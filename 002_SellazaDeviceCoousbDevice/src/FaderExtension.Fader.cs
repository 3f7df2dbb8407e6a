using System;

namespace Sellaza.Device.Coousb.Device
{
    public partial class FaderExtension
    {
        private partial class Fader
        {
            /// <summary>True while the new reading is within Threshold of the stored value.</summary>
            private static bool ValueIsNear(ushort oldValue, ushort newValue)
            {
                return Math.Abs(oldValue - newValue) < Threshold;
            }
        }
    }
}
