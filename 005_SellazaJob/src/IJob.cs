/*
 * Declares a unit of work that runs asynchronously and takes a cancellation token.
 */
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job {
    public interface IJob {
        Task Run(CancellationToken ct);
    }
}
