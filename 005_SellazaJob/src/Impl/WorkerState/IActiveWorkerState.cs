namespace Sellaza.Job.Impl.WorkerState {
    /// <summary>
    /// Marks the states in which a job runs; the worker counts as started in them.
    /// </summary>
    interface IActiveWorkerState : IWorkerState {
    }
}
