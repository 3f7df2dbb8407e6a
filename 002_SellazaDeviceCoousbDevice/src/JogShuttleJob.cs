/*
 * Job that stores a native device handle and a callback for jog shuttle readings, both captured
 * once at construction.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Device.Coousb.Native;
using Sellaza.Job;

namespace Sellaza.Device.Coousb.Device
{
    class JogShuttleJob : IJob
    {
        private UIntPtr _handle;
        private readonly Action<FaderJog.JogShuttleData> _updateCallback;

        /// <summary>
        /// The handle is copied as a value, so later changes to a device's Handle are not seen
        /// here.
        /// </summary>
        public JogShuttleJob(UIntPtr handle, Action<FaderJog.JogShuttleData> updateCallback)
        {
            _handle = handle;
            _updateCallback = updateCallback;
        }

        public async Task Run(CancellationToken ct)
        {
        }
    }
}
