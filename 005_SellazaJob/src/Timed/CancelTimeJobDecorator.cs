/*
 * Wraps another timed job so it can be switched off. After Cancel it neither runs nor asks to be
 * kept alive, so a processing loop drops it at the next pass.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Timed {
    public class CancelTimeJobDecorator : ITimeJob {
        private readonly ITimeJob _timeJob;

        private bool _continue = true;

        public void Cancel() {
            _continue = false;
        }

        public CancelTimeJobDecorator(ITimeJob timeJob) {
            _timeJob = timeJob;
        }

        public bool ShouldRun(DateTime time) => _continue && _timeJob.ShouldRun(time);

        public async Task Run(DateTime time, CancellationToken ct) {
            // Repeats the check from ShouldRun, so a Run call made directly or after a late Cancel
            // still does nothing.
            if (!_continue) {
                return;
            }

            await _timeJob.Run(time, ct);
        }

        public bool KeepAlive(DateTime time) => _continue && _timeJob.KeepAlive(time);
    }
}
