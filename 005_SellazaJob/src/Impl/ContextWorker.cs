/*
 * Starts the job on the thread pool as soon as it is constructed, and cancels the job's token when
 * disposed.
 */
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Impl {
    class ContextWorker<T> : IContextWorker<T> where T : IJob {
        private CancellationTokenSource _cts = new CancellationTokenSource();

        public T Job { get; }

        public ContextWorker(T job) {
            Job = job;

            var ct = _cts.Token;
            _task = Task.Run(() => job.Run(ct), ct);
        }

        private Task _task;

        public void Dispose() {
            // This only signals the token; Dispose returns without waiting for the job to finish.
            _cts.Cancel();
        }
    }
}
