using System;
using System.Drawing;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Device.Coousb.Native;
using Sellaza.Job;

namespace Sellaza.Device.Coousb.Device
{
    /// <summary>
    /// The display panel: LCD, four keys with LEDs and an encoder with push. Keys (index 0 to 3)
    /// and the push are reported on release, encoder turns as the change of its count.
    /// </summary>
    public class DisplayDevice : DeviceBase
    {
        private const int PushKey = 0x10;

        public event EventHandler IsConnected;
        public event Action Pressed;
        public event Action<int> Turned;
        public event Action<int> KeyPress;

        /// <summary>1 for the 200x64 panel, 2 for 256x64.</summary>
        public int DisplayType { get; private set; } = 1;

        internal DisplayDevice()
            : base(FaderJog.coousb_is_display)
        {
        }

        protected override async Task WhileAvailableJob(CancellationToken ct)
        {
            IsConnected?.Invoke(this, EventArgs.Empty);
            var lastKeys = 0;
            int? lastCount = null;
            while (!await ct.Wait(40))
            {
                if (!FaderJog.coousb_display_key_get(Handle, out var keys, out var count))
                    continue;
                var released = lastKeys & ~keys;
                for (var i = 0; i < 4; i++)
                {
                    if ((released & (1 << i)) != 0)
                        KeyPress?.Invoke(i);
                }
                if ((released & PushKey) != 0)
                    Pressed?.Invoke();
                if (lastCount.HasValue && count != lastCount.Value)
                    Turned?.Invoke(count - lastCount.Value);
                lastKeys = keys;
                lastCount = count;
            }
        }

        /// <summary>Lights the key LED with this number (1 to 4) and turns the others off.</summary>
        public void SetDisplayLedOn(ushort led)
        {
            for (var id = 1; id <= 4; id++)
                FaderJog.coousb_display_led_set(Handle, id, id == led ? 1f : 0f);
        }

        /// <summary>Sends the image's red channel, one byte per pixel, rows bottom-up.</summary>
        public void DrawOnScreen(Bitmap image)
        {
            var width = image.Width;
            var height = image.Height;
            var pixels = new byte[width * height];
            for (var y = 0; y < height; y++)
                for (var x = 0; x < width; x++)
                    pixels[(height - 1 - y) * width + x] = image.GetPixel(x, y).R;
            FaderJog.coousb_display_lcd_set(Handle, 0, false, width, height, pixels);
        }

        /// <summary>Brightness and contrast from 0 to 1; the brightness is LED 128.</summary>
        public void SetDisplaySettings(float brightness, float contrast)
        {
            FaderJog.coousb_display_contrast_set(Handle, contrast);
            FaderJog.coousb_display_led_set(Handle, 128, brightness);
        }
    }
}
