/*
 * Declares a job that is asked, for a given time, whether to run now and whether to stay
 * scheduled.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job.Timed {
    public interface ITimeJob {
        bool ShouldRun(DateTime time);
        Task Run(DateTime time, CancellationToken ct);
        bool KeepAlive(DateTime time);
    }
}
