/*
 * Adapts an asynchronous delegate to IJob by awaiting the task it returns, so completion and
 * failures both flow through Run's task.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Impl.Job {
    class FuncJob : IJob {
        private readonly Func<CancellationToken, Task> _func;

        public FuncJob(Func<CancellationToken, Task> func) {
            _func = func;
        }

        public async Task Run(CancellationToken ct) {
            await _func(ct);
        }
    }
}
