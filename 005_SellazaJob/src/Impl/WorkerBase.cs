/*
 * Holds a worker's current state object and moves it between idle and active states, with
 * TIdleState choosing the task flavour or the dedicated-thread flavour. Start and Restart ask the
 * current state to start Job, and Stop asks it to stop. Each of those state calls returns the
 * state that replaces it. A one-slot semaphore serializes these transitions, so two callers never
 * run a state change at once.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Job.Impl.WorkerState;

namespace Sellaza.Job.Impl {
    /// <summary>
    /// Fixes the job type to IJob so the worker also satisfies the non-generic IWorker.
    /// </summary>
    class WorkerBase<TIdleState> : WorkerBase<IJob, TIdleState>, IWorker where TIdleState : IWorkerState, new() {
        public WorkerBase(IJob job) : base(job) { }
    }

    class WorkerBase<T, TIdleState> : IWorker<T> where T : IJob where TIdleState : IWorkerState, new() {
        public T Job { get; set; }

        private readonly SemaphoreSlim _semaphore = new SemaphoreSlim(1);

        /// <summary>
        /// A worker counts as started only while its state is an active one; starting with a null
        /// job leaves it idle, so this stays false.
        /// </summary>
        public bool IsStarted => _state is IActiveWorkerState;

        private IWorkerState _state = new TIdleState();

        public WorkerBase(T job) {
            Job = job;
        }

        public async Task Start() {
            if (IsStarted) {
                return;
            }

            // On an active state this cancels and awaits the running job before launching Job
            // again; Start reaches it only when idle.
            await Restart();
        }

        public async Task Restart() {
            try {
                await _semaphore.WaitAsync().ConfigureAwait(false);
                // Job is read under the lock, so a job assigned through the setter takes effect at
                // the next Start or Restart.
                _state = await _state.Start(Job).ConfigureAwait(false);
            } finally {
                _semaphore.Release();
            }
        }

        public async Task Stop() {
            try {
                await _semaphore.WaitAsync().ConfigureAwait(false);
                _state = await _state.Stop().ConfigureAwait(false);
            } finally {
                _semaphore.Release();
            }
        }
    }
}
