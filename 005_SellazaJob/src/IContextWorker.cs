/*
 * Declares a disposable worker that exposes the job it was created to run.
 */
using System;

namespace Sellaza.Job {
    public interface IContextWorker<TJob> : IDisposable where TJob : IJob {
        TJob Job { get; }
    }
}
