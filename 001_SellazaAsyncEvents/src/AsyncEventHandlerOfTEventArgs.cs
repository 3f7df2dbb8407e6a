/*
 * Async event handler signature that also carries typed event arguments.
 */
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.AsyncEvents
{
  public delegate Task AsyncEventHandler<TEventArgs>(object sender, TEventArgs e, CancellationToken ct);
}
