/*
 * Provides a job that does nothing and completes at once.
 */
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Impl.Job {
    class NullJob : IJob {
        public Task Run(CancellationToken ct) {
            return Task.FromResult<object>(null);
        }
    }
}
