/*
 * Runs its delegate once, on the first pass whose time is later than the given date; the default
 * DateTime is the earliest possible value, so the job then runs on its first pass.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Timed {
    public sealed class OneTimeJob : ITimeJob {
        private readonly DateTime _date;

        private Func<DateTime, CancellationToken, Task> _func;

        public OneTimeJob(Func<DateTime, CancellationToken, Task> func, DateTime date = new DateTime()) {
            _date = date;
            _func = func;
        }

        public bool ShouldRun(DateTime time) => _func != null && time > _date;

        public async Task Run(DateTime time, CancellationToken ct) {
            if (!ShouldRun(time)) {
                return;
            }

            // Swapping the delegate out atomically means two concurrent Run calls cannot both
            // invoke it, and the loser sees null and returns.
            var func = Interlocked.Exchange(ref _func, null);
            if (func == null) {
                return;
            }

            await func(time, ct);
        }

        /// <summary>
        /// This becomes false once the delegate has been taken, so the job drops out after its
        /// single run.
        /// </summary>
        public bool KeepAlive(DateTime time) => _func != null;
    }
}
