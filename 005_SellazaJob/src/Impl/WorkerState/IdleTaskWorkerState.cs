/*
 * Provides the idle state for task workers: starting a non-null job creates an active task state,
 * and stopping keeps the same idle state.
 */
using System.Threading.Tasks;
using Sellaza.Job;

namespace Sellaza.Job.Impl.WorkerState {
    class IdleTaskWorkerState : IWorkerState {
        public Task<IWorkerState> Start(IJob job) => Task.FromResult(job == null ? (IWorkerState)new IdleTaskWorkerState() : new ActiveTaskWorkerState(job));
        public Task<IWorkerState> Stop() => Task.FromResult((IWorkerState)this);
    }
}
