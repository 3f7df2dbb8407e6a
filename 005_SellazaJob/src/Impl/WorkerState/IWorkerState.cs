/*
 * Each transition returns the state the worker moves to next, instead of changing the current
 * object.
 */
using System.Threading.Tasks;

namespace Sellaza.Job.Impl.WorkerState {
    interface IWorkerState {
        Task<IWorkerState> Start(IJob job);
        Task<IWorkerState> Stop();
    }
}
