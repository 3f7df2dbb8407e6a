/*
 * Runs the job on a dedicated thread. On Start or Stop it cancels the token and joins the thread,
 * then hands back a new active state or an idle thread state.
 */
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Job;

namespace Sellaza.Job.Impl.WorkerState {
    class ActiveThreadWorkerState : IActiveWorkerState {
        private readonly Thread _thread;

        private readonly CancellationTokenSource _cts = new CancellationTokenSource();

        public ActiveThreadWorkerState(IJob job) {
            // With a null job no thread is created, which is why the joins below use a
            // null-conditional call.
            if (job == null) {
                return;
            }
            _thread = new Thread(() => {
                // The task returned by Run is not awaited, so the thread ends once the job's
                // synchronous part returns, and a join waits only for that part.
                job.Run(_cts.Token);
            });
            _thread.Start();
        }

        public async Task<IWorkerState> Start(IJob job) {
            _cts.Cancel();
            // Join blocks, so it runs on a pool thread to keep the caller asynchronous.
            await Task.Run(() => {
                _thread?.Join();
            }).ConfigureAwait(false);
            return new ActiveThreadWorkerState(job);
        }

        public async Task<IWorkerState> Stop() {
            _cts.Cancel();
            await Task.Run(() => _thread?.Join()).ConfigureAwait(false);
            return new IdleThreadWorkerState();
        }
    }
}
