/*
 * Waits on a cancellation token for up to a delay. It returns true if the token was cancelled and
 * false if the delay elapsed, and the default of -1 waits indefinitely.
 */
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Job {
    public static class TaskExtensions {
        public static async Task<bool> Wait(this CancellationToken ct, int millisecondsDelay = -1) {
            try {
                await Task.Delay(millisecondsDelay, ct);
                return false;
            } catch (TaskCanceledException) {
                return true;
            }
        }
    }
}
