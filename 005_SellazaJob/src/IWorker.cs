/*
 * Declares workers that can start, restart and stop a job, plus a generic variant whose job can be
 * read and replaced.
 */
using System.Threading.Tasks;

namespace Sellaza.Job {
    public interface IWorker {
        Task Start();
        Task Restart();
        Task Stop();

        bool IsStarted { get; }
    }

    public interface IWorker<T> : IWorker where T : IJob {
        T Job { get; set; }
    }
}
