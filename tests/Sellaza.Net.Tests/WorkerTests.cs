/*
 * Checks the start, stop and restart rules of Worker and TimeWorker using jobs that count their
 * runs. Because the runs happen on other threads, the tests poll with Until. Worker jobs get a
 * cancellation token that Stop is expected to trigger. TimeWorker takes jobs through Enqueue,
 * keeps the ones that run again and drops finished ones from JobCount.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Job;
using Sellaza.Job.Timed;
using Xunit;

namespace Sellaza.Net.Tests
{
    public class WorkerTests
    {
        /// <summary>
        /// Polls up to 100 times at 50 ms, about 5 seconds, then asserts once more so that a late
        /// success still passes.
        /// </summary>
        private static void Until(Func<bool> condition)
        {
            for (var i = 0; i < 100 && !condition(); i++)
                Thread.Sleep(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task CancelledJobStopsAndStartsAgain()
        {
            var runs = 0;
            // The job waits on an infinite delay, so only cancellation through ct ends a run.
            var worker = Worker.Create(async ct => { Interlocked.Increment(ref runs); await Task.Delay(-1, ct); });

            await worker.Start();
            // A second Start while already running is expected not to launch another run, so runs
            // should stay at 1.
            await worker.Start();
            Until(() => runs == 1);
            Assert.True(worker.IsStarted);

            await worker.Stop();
            Assert.False(worker.IsStarted);

            await worker.Start();
            Until(() => runs == 2);
            await worker.Restart();
            Until(() => runs == 3);
            await worker.Stop();
            Assert.False(worker.IsStarted);
        }

        [Fact]
        public async Task ThrowingJobLetsRestartAndStopGoOn()
        {
            var runs = 0;
            // Every run fails after yielding, yet the worker must stay started and still accept
            // Restart and Stop.
            var worker = Worker.Create(async ct => { Interlocked.Increment(ref runs); await Task.Yield(); throw new InvalidOperationException(); });

            await worker.Start();
            Until(() => runs == 1);
            await worker.Restart();
            Until(() => runs == 2);
            Assert.True(worker.IsStarted);
            await worker.Stop();
            Assert.False(worker.IsStarted);
        }

        [Fact]
        public async Task TimeWorkerRunsQueuedJobsAndDropsFinishedOnes()
        {
            var worker = new TimeWorker();
            await worker.Start();
            var once = 0;
            var always = 0;
            var progress = new List<double>();
            // The decorator wraps a job that would otherwise run forever; Cancel is what lets it
            // leave the queue.
            var cancel = new CancelTimeJobDecorator(new AlwaysRunTimeJob((t, ct) => { Interlocked.Increment(ref always); return Task.Delay(5); }));

            worker.Enqueue(new OneTimeJob((t, ct) => { once++; return Task.FromResult(0); }));
            // Progress is reported from 0 to 1. The lock guards the list, which the polling test
            // thread also reads.
            worker.Enqueue(new ProgressTimeJob(DateTime.Now, 100, (p, ct) => { lock (progress) progress.Add(p); return Task.FromResult(0); }));
            worker.Enqueue(cancel);

            Until(() => always > 3);
            cancel.Cancel();
            // The job in hand is out of the queue, so the count alone can read 0 before the last report.
            Until(() => { lock (progress) return progress.Count > 0 && progress[progress.Count - 1] == 1; });
            Until(() => worker.JobCount == 0);
            await worker.Stop();

            Assert.Equal(1, once);
            Assert.Equal(0, progress[0]);
            Assert.Equal(1, progress[progress.Count - 1]);
            // After Stop, the endless job's count must not move for 100 ms.
            var count = always;
            Thread.Sleep(100);
            Assert.Equal(count, always);

            // A stop ends the runs of a job that stays alive, and a start runs it again.
            await worker.Start();
            // A fresh endless job for the stop and restart checks below.
            worker.Enqueue(new AlwaysRunTimeJob((t, ct) => { Interlocked.Increment(ref always); return Task.Delay(5); }));
            Until(() => always > count);
            await worker.Stop();
            var stopped = always;
            Thread.Sleep(300);
            // A run that began as the stop came may still count once.
            Assert.InRange(always, stopped, stopped + 1);
            stopped = always;
            await worker.Start();
            Until(() => always > stopped);
            await worker.Stop();
        }
    }
}
