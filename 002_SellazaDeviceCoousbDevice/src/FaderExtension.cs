/*
 * Polls a fader extension device through the native FaderJog calls and exposes its six faders.
 * Each fader tracks two keys and a position value, and drives a red and a blue LED. The
 * constructor pairs each fader with a FaderInfo whose Index 0 to 5 maps to Fader3 to Fader8, plus
 * a delegate that reads Handle at call time. WhileAvailableJob reads one FaderExtensionData every
 * PollIntervalMs and updates all faders in parallel. Each fader raises at most one property change
 * per reading, named by fader number and property.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Device.Coousb.Native;
using Sellaza.Job;
using Sellaza.Log;

namespace Sellaza.Device.Coousb.Device
{
    public partial class FaderExtension : DeviceBase
    {
        private const int PollIntervalMs = 30;
        private static readonly ILog _log = LogManager.GetLog(typeof(FaderExtension));
        private readonly Fader[] _allFaders;

        public IFader Fader3 => _allFaders[0];
        public IFader Fader4 => _allFaders[1];
        public IFader Fader5 => _allFaders[2];
        public IFader Fader6 => _allFaders[3];
        public IFader Fader7 => _allFaders[4];
        public IFader Fader8 => _allFaders[5];

        internal FaderExtension()
            : base(FaderJog.coousb_is_faderextension)
        {
            var all = new[]
            {
                new FaderInfo(0,
                              FaderJog.FaderKey.Fader3Top,     FaderJog.FaderKey.Fader3Bottom,
                              FaderJog.FaderExtensionLed.Fader3Red, FaderJog.FaderExtensionLed.Fader3Blue),
                new FaderInfo(1,
                              FaderJog.FaderKey.Fader4Top,     FaderJog.FaderKey.Fader4Bottom,
                              FaderJog.FaderExtensionLed.Fader4Red, FaderJog.FaderExtensionLed.Fader4Blue),
                new FaderInfo(2,
                              FaderJog.FaderKey.Fader5Top,     FaderJog.FaderKey.Fader5Bottom,
                              FaderJog.FaderExtensionLed.Fader5Red, FaderJog.FaderExtensionLed.Fader5Blue),
                new FaderInfo(3,
                              FaderJog.FaderKey.Fader6Top,     FaderJog.FaderKey.Fader6Bottom,
                              FaderJog.FaderExtensionLed.Fader6Red, FaderJog.FaderExtensionLed.Fader6Blue),
                new FaderInfo(4,
                              FaderJog.FaderKey.Fader7Top,     FaderJog.FaderKey.Fader7Bottom,
                              FaderJog.FaderExtensionLed.Fader7Red, FaderJog.FaderExtensionLed.Fader7Blue),
                new FaderInfo(5,
                              FaderJog.FaderKey.Fader8Top,     FaderJog.FaderKey.Fader8Bottom,
                              FaderJog.FaderExtensionLed.Fader8Red, FaderJog.FaderExtensionLed.Fader8Blue)
            };
            // The lambda reads Handle each time a fader asks for it, so LED calls use the current
            // handle rather than the one at construction.
            _allFaders = all.Select(fi => new Fader(fi, () => Handle)).ToArray();
        }

        protected override async Task WhileAvailableJob(CancellationToken ct)
        {
            Thread.CurrentThread.Name = "FaderExtensionJob";

            // When ct is cancelled, the native trigger is invoked on whatever Handle is current at
            // that moment.
            ct.Register(() => FaderJog.coousb_faderjog_trigger(Handle));
            // The outer loop starts reading after a 50 ms wait. If the inner loop throws, the
            // exception is logged and reading restarts here, until Wait returns true.
            while (!await ct.Wait(50))
            {
                _log.Info("Start reading FaderExtension data");
                try
                {
                    // One data struct is reused and refilled by reference on every poll.
                    var data = new FaderJog.FaderExtensionData();
                    while (!await ct.Wait(PollIntervalMs))
                    {
                        // A false return skips this cycle, and every fader keeps its last state.
                        if (!FaderJog.coousb_faderextension_get_polling(Handle, ref data))
                            continue;
                        // Property names are the fader number followed by the property: Index 2
                        // gives 2 + 3 = 5, so a value change raises "5.Value". All six updates run
                        // concurrently, and the loop waits for all of them before polling again.
                        await Task.WhenAll(_allFaders.Select(f => f.Update(data, (s, fct) => OnPropertyChangedAsync(new PropertyChangedEventArgs($"{f._faderInfo.Index + 3}.{s}"), fct), ct)));
                    }
                }
                catch (Exception e)
                {
                    _log.Warn("Problem reading FaderExtension data: {0}", e);
                }
            }
            _log.Info("Stopped reading FaderExtension data");
        }

        /// <summary>
        /// Wraps a property path in PropertyChangedEventArgs and awaits the base notification with
        /// the given token.
        /// </summary>
        private async Task NotifyPropertyChangedAsync(string path, CancellationToken ct)
        {
            await OnPropertyChangedAsync(new PropertyChangedEventArgs(path), ct);
        }

        #region Fader class

        private partial class Fader : IFader
        {
            private readonly Func<string, CancellationToken, Task> _updateCallback;
            private const ushort Threshold = 125;
            private readonly Func<UIntPtr> _getHandle;

            public FaderInfo _faderInfo { get; private set; }
            public bool BottomKey { get; private set; }
            public bool TopKey { get; private set; }
            public ushort Value { get; private set; }


            /// <summary>
            /// A zero handle means there is no device to address, and the LED setters then return
            /// without a native call.
            /// </summary>
            private bool TryGetHandle(out UIntPtr handle)
            {
                handle = _getHandle();
                return handle != UIntPtr.Zero;
            }

            public void SetBlueLed(byte value)
            {
                UIntPtr handle;
                if (!TryGetHandle(out handle))
                    return;
                // The LED id is cast to UInt16 for the native call, and value fills two argument
                // slots while the rest are zero.
                FaderJog.coousb_faderjog_led_set(handle, (UInt16)_faderInfo.BlueLed, value, 0, 0, value, 0, 0);
            }

            public void SetRedLed(byte value)
            {
                UIntPtr handle;
                if (!TryGetHandle(out handle))
                    return;
                FaderJog.coousb_faderjog_led_set(handle, (UInt16)_faderInfo.RedLed, value, 0, 0, value, 0, 0);
            }

            public Fader(FaderInfo faderInfo, Func<UIntPtr> getHandle)
            {
                _faderInfo = faderInfo;
                _getHandle = getHandle;
            }

            /// <summary>
            /// Reports at most one change per call, checked in the order BottomKey, TopKey, Value.
            /// For example, if both keys flip in one reading, only BottomKey is toggled and
            /// notified now. TopKey is picked up on a later poll if the key bits still show it. Key
            /// bits are tested by masking data.Key with this fader's key.
            /// </summary>
            public async Task Update(FaderJog.FaderExtensionData data, Func<string, CancellationToken, Task> notifyChange, CancellationToken ct)
            {
                if (BottomKey != ((data.Key & _faderInfo.BottomKey) > 0))
                {
                    // Negating the flag is correct because the comparison above proved the stored
                    // flag differs from the masked bit.
                    BottomKey = !BottomKey;
                    await notifyChange("BottomKey", ct);
                }
                else if (TopKey != ((data.Key & _faderInfo.TopKey) > 0))
                {
                    TopKey = !TopKey;
                    await notifyChange("TopKey", ct);
                }
                else
                {
                    ushort value;
                    // Index selects this fader's field of the reading. An index outside 0 to 5
                    // throws NotSupportedException, which ends the inner poll loop and is logged
                    // by WhileAvailableJob.
                    switch (_faderInfo.Index)
                    {
                        case 0:
                            value = data.Fader3;
                            break;
                        case 1:
                            value = data.Fader4;
                            break;
                        case 2:
                            value = data.Fader5;
                            break;
                        case 3:
                            value = data.Fader6;
                            break;
                        case 4:
                            value = data.Fader7;
                            break;
                        case 5:
                            value = data.Fader8;
                            break;
                        default:
                            throw new NotSupportedException();
                    }
                    // Value is replaced and notified only when ValueIsNear returns false for the
                    // stored value and the new reading.
                    if (!ValueIsNear(Value, value))
                    {
                        Value = value;
                        await notifyChange("Value", ct);
                    }
                }

            }
        }
        #endregion
    }
}
