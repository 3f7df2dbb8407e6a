/*
 * Kinds of network event; the connectors raise Connecting, Connected, Disconnected and Stopped.
 */
using Sellaza.Log;

namespace Sellaza.Net
{
    public enum EventType
    {
        Connecting,
        Connected,
        ConnectionFailed,
        Disconnected,
        Message,
        Stopped,
    }
}
