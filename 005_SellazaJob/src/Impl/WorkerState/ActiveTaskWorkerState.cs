/*
 * Represents a job running on a thread-pool task with its own cancellation source. Start and Stop
 * both cancel the token and wait for the task to end. Start then returns a new active state, and
 * Stop returns an idle task state.
 */
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Impl.WorkerState {
    class ActiveTaskWorkerState : IActiveWorkerState {
        private readonly Task _task;

        private readonly CancellationTokenSource _cts = new CancellationTokenSource();

        public ActiveTaskWorkerState(IJob job) {
            // A null job gets an already completed task, so a later cancel and await return at
            // once.
            _task = job == null ? Task.FromResult<object>(null) : Task.Run(() => job.Run(_cts.Token), _cts.Token);
        }

        public async Task<IWorkerState> Start(IJob job) {
            _cts.Cancel();
            // A job that ended by cancellation or an exception still lets the worker move on.
            await _task.ContinueWith(t => t.Exception).ConfigureAwait(false);
            return new ActiveTaskWorkerState(job);
        }

        public async Task<IWorkerState> Stop() {
            _cts.Cancel();
            await _task.ContinueWith(t => t.Exception).ConfigureAwait(false);
            return new IdleTaskWorkerState();
        }
    }
}
