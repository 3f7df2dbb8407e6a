/*
 * Adapts a synchronous delegate to IJob by running it inline and then returning an already
 * completed task.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Impl.Job {
    class ActionJob : IJob {
        private readonly Action<CancellationToken> _action;

        public ActionJob(Action<CancellationToken> action) {
            _action = action;
        }

        public Task Run(CancellationToken ct) {
            // Run is not async, so an exception from the action escapes Run directly instead of
            // travelling through the returned task.
            _action(ct);
            return Task.FromResult<object>(null);
        }
    }
}
