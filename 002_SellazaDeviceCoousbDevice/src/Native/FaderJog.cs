/*
 * Declares the native entry points of the panel driver: device-type probes, per-device reads and
 * writes, and the flag enums and records the reads fill. A caller opens a handle, checks its type
 * with a coousb_is_* call, uses the matching read and write calls with that handle and finally
 * closes it. Every function declared here reports success as a bool.
 */
using System;
using System.Runtime.InteropServices;

namespace Sellaza.Device.Coousb.Native
{
    /// <summary>
    /// The calls into coousb.dll, the driver of the USB panel devices, with their key and LED
    /// numbers and data records. Handles come from coousb_open; zero means no device.
    /// </summary>
    internal static class FaderJog
    {
        /// <summary>
        /// The platform loader resolves the library at the first call, so a missing library only
        /// shows up then, as DllNotFoundException.
        /// </summary>
        private const string Dll = "coousb.dll";

        /// <summary>
        /// Each top and bottom key of faders 3 to 8 has its own bit, so one reading can hold
        /// several keys; for example, Fader4Top | Fader4Bottom is 0b1100 = 12.
        /// </summary>
        [Flags]
        public enum FaderKey : uint
        {
            Fader3Top = 1 << 0, Fader3Bottom = 1 << 1, Fader4Top = 1 << 2, Fader4Bottom = 1 << 3,
            Fader5Top = 1 << 4, Fader5Bottom = 1 << 5, Fader6Top = 1 << 6, Fader6Bottom = 1 << 7,
            Fader7Top = 1 << 8, Fader7Bottom = 1 << 9, Fader8Top = 1 << 10, Fader8Bottom = 1 << 11
        }

        /// <summary>
        /// These are plain indexes with two per fader, red even and blue odd; for example,
        /// Fader5Blue is 5.
        /// </summary>
        public enum FaderExtensionLed : ushort
        {
            Fader3Red, Fader3Blue, Fader4Red, Fader4Blue, Fader5Red, Fader5Blue,
            Fader6Red, Fader6Blue, Fader7Red, Fader7Blue, Fader8Red, Fader8Blue
        }

        /// <summary>
        /// Fader keys take bits 0 to 3, the sixteen buttons bits 4 to 19, and Left, Play and Right
        /// bits 20 to 22.
        /// </summary>
        [Flags]
        public enum JogKey : uint
        {
            Fader1Top = 1 << 0, Fader1Bottom = 1 << 1, Fader2Top = 1 << 2, Fader2Bottom = 1 << 3,
            Button1 = 1 << 4, Button2 = 1 << 5, Button3 = 1 << 6, Button4 = 1 << 7,
            Button5 = 1 << 8, Button6 = 1 << 9, Button7 = 1 << 10, Button8 = 1 << 11,
            Button9 = 1 << 12, Button10 = 1 << 13, Button11 = 1 << 14, Button12 = 1 << 15,
            Button13 = 1 << 16, Button14 = 1 << 17, Button15 = 1 << 18, Button16 = 1 << 19,
            Left = 1 << 20, Play = 1 << 21, Right = 1 << 22
        }

        /// <summary>
        /// The values count up from 0, so Button1 is 4 and Button16 is 19; None stands apart at
        /// 255.
        /// </summary>
        public enum JogShuttleLed : ushort
        {
            Fader1Red, Fader1Blue, Fader2Red, Fader2Blue,
            Button1, Button2, Button3, Button4, Button5, Button6, Button7, Button8,
            Button9, Button10, Button11, Button12, Button13, Button14, Button15, Button16,
            None = 0xFF
        }

        /// <summary>
        /// Sequential layout keeps the declared field order for the native fill through ref: 32-bit
        /// key flags first, then six 16-bit fader values.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct FaderExtensionData
        {
            public FaderKey Key;
            public ushort Fader3;
            public ushort Fader4;
            public ushort Fader5;
            public ushort Fader6;
            public ushort Fader7;
            public ushort Fader8;
        }

        /// <summary>
        /// The same layout rule applies here: 32-bit key flags, then two 16-bit values, which
        /// JogShuttle.Fader.Update reads.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct JogShuttleData
        {
            public JogKey Key;
            public ushort Fader1;
            public ushort Fader2;
        }

        /// <summary>
        /// Returns false when no device answers on that number; DeviceBase tries numbers 0 to 255.
        /// </summary>
        [DllImport(Dll)] public static extern bool coousb_open(int number, out UIntPtr handle);
        [DllImport(Dll)] public static extern bool coousb_close(UIntPtr handle);
        [DllImport(Dll)] public static extern bool coousb_is_display(UIntPtr handle);
        [DllImport(Dll)] public static extern bool coousb_is_jogshuttle(UIntPtr handle);
        [DllImport(Dll)] public static extern bool coousb_is_faderextension(UIntPtr handle);
        /// <summary>
        /// jogCount is a running count; DisplayDevice reports the difference between two polls as a
        /// turn.
        /// </summary>
        [DllImport(Dll)] public static extern bool coousb_display_key_get(UIntPtr handle, out int keys, out int jogCount);
        /// <summary>
        /// DisplayDevice uses ids 1 to 4 for the key LEDs and 128 for brightness, with a level from
        /// 0 to 1.
        /// </summary>
        [DllImport(Dll)] public static extern bool coousb_display_led_set(UIntPtr handle, int id, float level);
        [DllImport(Dll)] public static extern bool coousb_display_contrast_set(UIntPtr handle, float level);
        /// <summary>
        /// pixels holds width * height bytes, one per pixel.
        /// </summary>
        [DllImport(Dll)] public static extern bool coousb_display_lcd_set(UIntPtr handle, int id, bool invert, int width, int height, byte[] pixels);
        [DllImport(Dll)] public static extern bool coousb_jogshuttle_get(UIntPtr handle, ref JogShuttleData data);
        [DllImport(Dll)] public static extern bool coousb_faderextension_get_polling(UIntPtr handle, ref FaderExtensionData data);
        [DllImport(Dll)] public static extern bool coousb_faderjog_trigger(UIntPtr handle);
        [DllImport(Dll)] public static extern bool coousb_faderjog_led_set(UIntPtr handle, ushort id, byte value1, byte param1, byte param2, byte value2, byte param3, byte param4);
    }
}
