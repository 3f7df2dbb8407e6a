/*
 * Runs a device's job in a loop on a worker: it scans for a matching handle, publishes it in
 * Handle, awaits the subclass's WhileAvailableJob, then zeroes and closes the handle and scans
 * again. Handle is the state shared with subclasses, and it is non-zero only while their job runs.
 */
using System;
using System.ComponentModel;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.AsyncEvents;
using Sellaza.Device.Coousb.Native;
using Sellaza.Job;

namespace Sellaza.Device.Coousb.Device
{
    /// <summary>
    /// A panel device of one type: Start looks for it (device numbers 0 to 255, once a second
    /// until found), opens it and runs the device's job on it until Stop.
    /// </summary>
    public abstract class DeviceBase : INotifyPropertyChangedAsync
    {
        /// <summary>
        /// The type check applied to each opened handle, such as coousb_is_display for the display.
        /// </summary>
        private readonly Func<UIntPtr, bool> _isDeviceType;
        private readonly IWorker _worker;

        public event AsyncEventHandler<PropertyChangedEventArgs> PropertyChangedAsync;

        protected DeviceBase(Func<UIntPtr, bool> isDeviceType)
        {
            _isDeviceType = isDeviceType;
            _worker = Worker.Create(Run);
        }

        /// <summary>Zero while the device is not open.</summary>
        public UIntPtr Handle { get; private set; }

        public Task Start() => _worker.Start();

        public Task Stop() => _worker.Stop();

        protected abstract Task WhileAvailableJob(CancellationToken ct);

        protected Task OnPropertyChangedAsync(PropertyChangedEventArgs e, CancellationToken ct)
        {
            // With no subscribers a completed task is returned, so callers can always await the
            // result.
            return PropertyChangedAsync?.InvokeAsync(this, e, ct) ?? Task.FromResult(0);
        }

        private async Task Run(CancellationToken ct)
        {
            while (!ct.IsCancellationRequested)
            {
                var handle = Open();
                if (handle == UIntPtr.Zero)
                {
                    await ct.Wait(1000);
                    continue;
                }
                Handle = handle;
                try
                {
                    await WhileAvailableJob(ct);
                }
                finally
                {
                    // Handle is zeroed before the native close, and both steps run even when the
                    // job throws or is cancelled.
                    Handle = UIntPtr.Zero;
                    FaderJog.coousb_close(handle);
                }
            }
        }

        private UIntPtr Open()
        {
            // Numbers are probed in order; the first handle that passes the type check wins, and
            // later devices of the same type stay unopened.
            for (var number = 0; number < 256; number++)
            {
                if (!FaderJog.coousb_open(number, out var handle))
                    continue;
                if (_isDeviceType(handle))
                    return handle;
                // Handles of other device types are closed at once, so the scan keeps nothing
                // open.
                FaderJog.coousb_close(handle);
            }
            return UIntPtr.Zero;
        }
    }
}
