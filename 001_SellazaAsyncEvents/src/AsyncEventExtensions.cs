/*
 * Raises async events by invoking each subscribed handler with the same arguments and awaiting all
 * their tasks together.
 */
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.AsyncEvents
{
  public static class AsyncEventExtensions
  {
    public static async Task InvokeAsync(this AsyncEventHandler eventHandler, object sender, CancellationToken ct)
    {
      // All handlers start before any is awaited, and a null event with no subscribers throws
      // here.
      await Task.WhenAll(eventHandler.GetInvocationList().Select(i => ((AsyncEventHandler)i)(sender, ct)));
    }

    public static async Task InvokeAsync<T>(
      this AsyncEventHandler<T> eventHandler, object sender, T eventArgs, CancellationToken ct)
    {
      await Task.WhenAll(eventHandler.GetInvocationList().Select(i => ((AsyncEventHandler<T>)i)(sender, eventArgs, ct)));
    }
  }
}
