/*
 * Reports progress as a fraction from 0 to 1 across a window that opens at a start time and lasts
 * a number of milliseconds. The first run always reports 0, and later runs report the elapsed time
 * divided by the duration, capped at 1. The first run later than the end time clears the delegate,
 * which stops the job being kept alive.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Timed {
    public class ProgressTimeJob : ITimeJob {
        private Func<double, CancellationToken, Task> _func;

        private bool _wasRun;
        private readonly DateTime _startTime;
        private readonly int _durationMs;
        private readonly DateTime _endTime;

        public ProgressTimeJob(DateTime startTime, int durationMs, Func<double, CancellationToken, Task> func) {
            _startTime = startTime;
            _durationMs = durationMs;
            _endTime = _startTime.AddMilliseconds(durationMs);
            _func = func;
        }

        public bool ShouldRun(DateTime time) => _func != null && time > _startTime;

        public async Task Run(DateTime time, CancellationToken ct) {
            if (!ShouldRun(time)) {
                return;
            }

            if (_func == null) {
                return;
            }

            // For example, with a 2000 ms window, a later run at start plus 1500 ms reports 1500 /
            // 2000 = 0.75, and a run at start plus 3000 ms reports 1.
            await _func(_wasRun? Math.Min((time - _startTime).TotalMilliseconds / _durationMs, 1) : 0, ct);

            _wasRun = true;

            // Clearing happens after the call, so the final pass past the end still reports 1, or
            // 0 if it was the very first run.
            if (time > _endTime) {
                _func = null;
            }
        }

        public bool KeepAlive(DateTime time) => _func != null;
    }
}
