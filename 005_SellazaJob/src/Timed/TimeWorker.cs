using System;
using System.Collections.Concurrent;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Log;

namespace Sellaza.Job.Timed {
    /// <summary>
    /// Processes queued timed jobs on a dedicated thread. Each job is dequeued, run if due, and
    /// re-enqueued while KeepAlive holds.
    /// </summary>
    public class TimeWorker {
        private readonly IWorker _worker;

        private readonly AutoResetEvent _notifyNewItem = new AutoResetEvent(false);
        private static readonly ILog _log = LogManager.GetLog(typeof(TimeWorker));
        private readonly ConcurrentQueue<ITimeJob> _jobs = new ConcurrentQueue<ITimeJob>();

        public TimeWorker() {
            _worker = Worker.CreateThread(async ct => {
                await Process(ct);
            });
        }

        public async Task Start() {
            await _worker.Start().ConfigureAwait(false);
        }

        public async Task Stop() {
            await _worker.Stop().ConfigureAwait(false);
        }

        public void Enqueue(ITimeJob job) {
            _jobs.Enqueue(job);
            // Wakes the processing loop if it is waiting.
            _notifyNewItem.Set();
            _log.Trace("new job queued");
        }

        public int JobCount => _jobs.Count;

        private async Task Process(CancellationToken ct) {
            _log.Trace("begin processing jobs (start)");
            // WaitAny returns index 0 when the token is cancelled, which ends the loop. Any other
            // index means a new item was signalled.
            while (WaitHandle.WaitAny(new[] { ct.WaitHandle, _notifyNewItem }) != 0) {
                _log.Trace("begin processing jobs (wake up)");
                // Jobs that are kept alive are re-enqueued, so this inner loop keeps spinning
                // while any job stays alive. It returns to waiting once the queue empties or the
                // token is cancelled.
                while (!ct.IsCancellationRequested && _jobs.TryDequeue(out var job)) {
                    var now = DateTime.Now;
                    if (job.ShouldRun(now)) {
                        // Jobs run one at a time, so a slow job delays every job behind it.
                        await job.Run(now, ct);
                    }
                    if (job.KeepAlive(now)) {
                        _jobs.Enqueue(job);
                    }
                }
                _log.Trace("end processing jobs (suspending)");
            }
            // Jobs that a stop left in the queue wake the loop when the worker starts again.
            if (!_jobs.IsEmpty) {
                _notifyNewItem.Set();
            }
            _log.Trace("end processing jobs (stopping)");
        }
    }
}
