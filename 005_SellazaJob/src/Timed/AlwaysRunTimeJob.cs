/*
 * Provides a timed job that runs its delegate with the current time on every pass and never asks
 * to be dropped.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Timed {
    public class AlwaysRunTimeJob : ITimeJob {
        private readonly Func<DateTime, CancellationToken, Task> _func;

        public AlwaysRunTimeJob(Func<DateTime, CancellationToken, Task> func) {
            _func = func;
        }

        public bool ShouldRun(DateTime time) => true;

        public async Task Run(DateTime time, CancellationToken ct) {
            await _func(time, ct);
        }

        /// <summary>
        /// This is always true, so the job stays scheduled until something wrapping it, such as a
        /// cancel decorator, returns false.
        /// </summary>
        public bool KeepAlive(DateTime time) => true;
    }
}
