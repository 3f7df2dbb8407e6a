using System.Threading.Tasks;

namespace Sellaza.Job {
    /// <summary>
    /// Start does nothing if already started; Restart always replaces the current run.
    /// </summary>
    public interface IWorker<T> where T : IJob {
        Task Start();
        Task Restart();
        Task Stop();
        T Job { get; set; }

        bool IsStarted { get; }
    }
}
