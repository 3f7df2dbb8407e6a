/*
 * Polls a jog shuttle device through native FaderJog calls and exposes two faders and nineteen
 * buttons. The last three buttons are Left, Play and Right, which have no LED of their own. The
 * constructor builds all of them with a local GetHandle delegate that reads Handle on each call,
 * so LED setters use whatever handle is current. WhileAvailableJob fetches a JogShuttleData every
 * 10 ms and passes each successful reading to UpdateCallback. UpdateCallback updates the faders
 * and then the buttons, in array order, on the job thread. Button state is refreshed without
 * raising any property change here.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Device.Coousb.Native;
using Sellaza.Job;
using Sellaza.Log;

namespace Sellaza.Device.Coousb.Device
{
    public partial class JogShuttle : DeviceBase
    {
        private static readonly ILog _log = LogManager.GetLog(typeof(JogShuttle));
        private readonly Fader[] _allFaders;
        private readonly Button[] _allButtons;

        internal JogShuttle()
            :base(FaderJog.coousb_is_jogshuttle)
        {
            // Every fader and button captures this local function. Because it reads Handle lazily,
            // a handle obtained after construction, or reset to zero, is seen by later LED calls.
            UIntPtr GetHandle()
            {
                return Handle;
            }
            _allFaders = new []
            {
                new Fader( 0,GetHandle, FaderJog.JogKey.Fader1Top, FaderJog.JogKey.Fader1Bottom, FaderJog.JogShuttleLed.Fader1Red, FaderJog.JogShuttleLed.Fader1Blue), 
                new Fader( 0,GetHandle, FaderJog.JogKey.Fader2Top, FaderJog.JogKey.Fader2Bottom, FaderJog.JogShuttleLed.Fader2Red, FaderJog.JogShuttleLed.Fader2Blue)
            };

            // Order matters because the public properties index this array: Button1 to Button16
            // are entries 0 to 15, and Left, Play and Right are entries 16 to 18.
            _allButtons = new[]
            {
                new Button(GetHandle,FaderJog.JogKey.Button1,FaderJog.JogShuttleLed.Button1), 
                new Button(GetHandle,FaderJog.JogKey.Button2,FaderJog.JogShuttleLed.Button2),
                new Button(GetHandle,FaderJog.JogKey.Button3,FaderJog.JogShuttleLed.Button3),
                new Button(GetHandle,FaderJog.JogKey.Button4,FaderJog.JogShuttleLed.Button4),
                new Button(GetHandle,FaderJog.JogKey.Button5,FaderJog.JogShuttleLed.Button5),
                new Button(GetHandle,FaderJog.JogKey.Button6,FaderJog.JogShuttleLed.Button6),
                new Button(GetHandle,FaderJog.JogKey.Button7,FaderJog.JogShuttleLed.Button7),
                new Button(GetHandle,FaderJog.JogKey.Button8,FaderJog.JogShuttleLed.Button8),
                new Button(GetHandle,FaderJog.JogKey.Button9,FaderJog.JogShuttleLed.Button9),
                new Button(GetHandle,FaderJog.JogKey.Button10,FaderJog.JogShuttleLed.Button10),
                new Button(GetHandle,FaderJog.JogKey.Button11,FaderJog.JogShuttleLed.Button11),
                new Button(GetHandle,FaderJog.JogKey.Button12,FaderJog.JogShuttleLed.Button12),
                new Button(GetHandle,FaderJog.JogKey.Button13,FaderJog.JogShuttleLed.Button13),
                new Button(GetHandle,FaderJog.JogKey.Button14,FaderJog.JogShuttleLed.Button14),
                new Button(GetHandle,FaderJog.JogKey.Button15,FaderJog.JogShuttleLed.Button15),
                new Button(GetHandle,FaderJog.JogKey.Button16,FaderJog.JogShuttleLed.Button16),
                new Button(GetHandle,FaderJog.JogKey.Left,FaderJog.JogShuttleLed.None),
                new Button(GetHandle,FaderJog.JogKey.Play,FaderJog.JogShuttleLed.None),
                new Button(GetHandle,FaderJog.JogKey.Right,FaderJog.JogShuttleLed.None)
            };
    }

        /// <summary>
        /// Called only with a reading that the native get reported as successful. Faders are
        /// updated before buttons. A throw from any Update skips the rest and is caught and logged
        /// by the job loop.
        /// </summary>
        private void UpdateCallback(FaderJog.JogShuttleData data)
        {
            foreach (var fader in _allFaders)
            {
                fader.Update(data);
            }
            foreach (var button in _allButtons)
            {
                button.Update(data);
            }
        }

        #region Public API

        /// <summary>
        /// These indices follow the order in which _allFaders is built in the constructor.
        /// </summary>
        public IFader Fader1 => _allFaders[0];
        public IFader Fader2 => _allFaders[1];

        public IButton Button1 => _allButtons[0];
        public IButton Button2 => _allButtons[1];
        public IButton Button3 => _allButtons[2];
        public IButton Button4 => _allButtons[3];
        public IButton Button5 => _allButtons[4];
        public IButton Button6 => _allButtons[5];
        public IButton Button7 => _allButtons[6];
        public IButton Button8 => _allButtons[7];
        public IButton Button9 => _allButtons[8];
        public IButton Button10 => _allButtons[9];
        public IButton Button11 => _allButtons[10];
        public IButton Button12 => _allButtons[11];
        public IButton Button13 => _allButtons[12];
        public IButton Button14 => _allButtons[13];
        public IButton Button15 => _allButtons[14];
        public IButton Button16 => _allButtons[15];
        public IButton ButtonLeft => _allButtons[16];
        public IButton ButtonPlay => _allButtons[17];
        public IButton ButtonRight => _allButtons[18];

        #endregion

        protected override async Task WhileAvailableJob(CancellationToken ct)
        {
            Thread.CurrentThread.Name = "JogShuttleJob";
            // The outer loop starts reading after a 50 ms wait. A polling exception is logged and
            // reading restarts, until Wait returns true and the final log line runs.
            while (!await ct.Wait(50))
            {
                _log.Info("Start reading JogShuttle data");
                try
                {
                    // One struct is refilled by reference on every poll.
                    var data = new FaderJog.JogShuttleData();
                    while (!await ct.Wait(10))
                    {
                        // A false return leaves all fader and button state unchanged for this 10
                        // ms cycle.
                        if (FaderJog.coousb_jogshuttle_get(Handle, ref data))
                        {
                            UpdateCallback(data);
                        }
                    }
                }
                catch (Exception e)
                {
                    _log.Warn("Problem reading JogShuttle data: {0}", e);
                }
            }
            _log.Info("Stopped reading JogShuttle data");
        }

        #region Button class

        /// <summary>
        /// Mirrors one key of the jog shuttle reading in State and drives one LED through the
        /// shared handle delegate.
        /// </summary>
        internal class Button : IButton
        {
            private readonly Func<string, CancellationToken, Task> _updateCallback;
            private readonly Func<UIntPtr> _handle;
            private readonly FaderJog.JogKey _key;
            private readonly FaderJog.JogShuttleLed _led;

            internal Button(Func<UIntPtr> handle, FaderJog.JogKey key, FaderJog.JogShuttleLed led)
            {
                _handle = handle;
                _key = key;
                _led = led;
            }

            /// <summary>
            /// HasFlag makes State true only when every bit of _key is set in data.Key. State is
            /// overwritten on each successful poll without any change notification.
            /// </summary>
            internal void Update(FaderJog.JogShuttleData data)
            {
                State = data.Key.HasFlag(_key);
            }

            private bool TryGetHandle(out UIntPtr handle)
            {
                handle = _handle();
                return handle != UIntPtr.Zero;
            }

            /// <summary>
            /// Does nothing while the handle is zero. Otherwise the LED id is cast to byte, and
            /// value fills two argument slots while the rest are zero.
            /// </summary>
            public void SetLed(byte value)
            {
                UIntPtr handle;
                if (!TryGetHandle(out handle))
                    return;
                FaderJog.coousb_faderjog_led_set(handle, (byte)_led, value, 0, 0, value, 0, 0);
            }

            public bool State { get; private set; }
        }
        #endregion

        #region Fader class

        private partial class Fader : IFader
        {
            /// <summary>
            /// Per-fader configuration fixed at construction: an index, the key masks and the LED
            /// ids.
            /// </summary>
            private readonly int _index;
            private readonly Func<string, CancellationToken, Task> _updateCallback;
            private readonly Func<UIntPtr> _handle;
            private readonly FaderJog.JogKey _topKey;
            private readonly FaderJog.JogKey _bottomKey;
            private readonly FaderJog.JogShuttleLed _redLed;
            private readonly FaderJog.JogShuttleLed _blueLed;

            public bool BottomKey { get; private set; }
            public bool TopKey { get; private set; }
            public ushort Value { get; private set; }


            /// <summary>
            /// Uses the same zero-handle guard as Button.SetLed, and the LED id is cast to byte for
            /// the native call.
            /// </summary>
            public void SetBlueLed(byte value)
            {
                UIntPtr handle;
                if (!TryGetHandle(out handle))
                    return;
                FaderJog.coousb_faderjog_led_set(handle, (byte)_blueLed, value, 0, 0, value, 0, 0);
            }

            public void SetRedLed(byte value)
            {
                UIntPtr handle;
                if (!TryGetHandle(out handle))
                    return;
                FaderJog.coousb_faderjog_led_set(handle, (byte)_redLed, value, 0, 0, value, 0, 0);
            }

            private bool TryGetHandle(out UIntPtr handle)
            {
                handle = _handle();
                return handle != UIntPtr.Zero;
            }

            public Fader(int index, Func<UIntPtr> handle, FaderJog.JogKey topKey, FaderJog.JogKey bottomKey, FaderJog.JogShuttleLed redLed, FaderJog.JogShuttleLed blueLed)
            {
                _index = index;
                _handle = handle;
                _topKey = topKey;
                _bottomKey = bottomKey;
                _redLed = redLed;
                _blueLed = blueLed;
            }
        }
        #endregion
    }
}
