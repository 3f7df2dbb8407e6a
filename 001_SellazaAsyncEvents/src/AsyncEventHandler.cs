/*
 * Signature for async event handlers that take a sender and a cancellation token.
 */
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.AsyncEvents
{
	public delegate Task AsyncEventHandler(object sender, CancellationToken ct);
}
