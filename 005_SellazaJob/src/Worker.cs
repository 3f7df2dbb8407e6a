/*
 * Builds workers. The Create overloads make task-based workers and the CreateThread overloads make
 * dedicated-thread workers, both over the same WorkerBase state machine. Delegates are wrapped in
 * ActionJob or FuncJob, and BeginContext starts a job immediately and returns a handle that
 * cancels it on dispose.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Job.Impl;
using Sellaza.Job.Impl.Job;
using WorkerState = Sellaza.Job.Impl.WorkerState;

namespace Sellaza.Job
{
    public static class Worker
    {
        /// <summary>
        /// The job may be null, in which case Start leaves the worker idle.
        /// </summary>
        private static IWorker Create(IJob job = null) => new WorkerBase<WorkerState.IdleTaskWorkerState>(job);
        public static IWorker<T> Create<T>(T job = null) where T : class, IJob => new WorkerBase<T, WorkerState.IdleTaskWorkerState>(job);

        private static IWorker CreateThread(IJob job = null) => new WorkerBase<WorkerState.IdleThreadWorkerState>(job);
        public static IWorker<T> CreateThread<T>(T job = null) where T : class, IJob => new WorkerBase<T, WorkerState.IdleThreadWorkerState>(job);

        public static IWorker Create(Action<CancellationToken> action) => Create(new ActionJob(action));
        public static IWorker CreateThread(Action<CancellationToken> action) => CreateThread(new ActionJob(action));

        public static IWorker Create(Func<CancellationToken, Task> func) => Create(new FuncJob(func));
        /// <summary>
        /// On a dedicated thread, a FuncJob's thread ends at the delegate's first incomplete await,
        /// because the returned task is not joined.
        /// </summary>
        public static IWorker CreateThread(Func<CancellationToken, Task> func) => CreateThread(new FuncJob(func));

        public static IContextWorker<TJob> BeginContext<TJob>(TJob job) where TJob : IJob => new ContextWorker<TJob>(job);
    }
}
