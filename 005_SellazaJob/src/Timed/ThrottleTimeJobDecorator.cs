/*
 * Limits how often a wrapped timed job runs: a run goes through only when more than the interval
 * has passed since the time of the last run.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Timed {
    public class ThrottleTimeJobDecorator : ITimeJob {
        private readonly ITimeJob _timeJob;
        private readonly long _intervalMs;

        /// <summary>
        /// MinValue makes the first run pass the interval check immediately.
        /// </summary>
        private DateTime _lastRun = DateTime.MinValue;

        public ThrottleTimeJobDecorator(long intervalMs, ITimeJob timeJob) {
            _timeJob = timeJob;
            _intervalMs = intervalMs;
        }

        private bool HasTimePassed(DateTime time) => (time - _lastRun).TotalMilliseconds > _intervalMs;

        public bool ShouldRun(DateTime time) => HasTimePassed(time) && _timeJob.ShouldRun(time);

        public async Task Run(DateTime time, CancellationToken ct) {
            if (!HasTimePassed(time)) {
                return;
            }

            await _timeJob.Run(time, ct);

            // This is recorded after the inner run finishes, but from the time passed in; with
            // 1000 ms and a run at t, the next run is allowed only after t + 1000 ms.
            _lastRun = time;
        }

        /// <summary>
        /// Keep-alive is passed through unchanged, so a pass skipped by throttling does not drop
        /// the job.
        /// </summary>
        public bool KeepAlive(DateTime time) => _timeJob.KeepAlive(time);
    }
}
