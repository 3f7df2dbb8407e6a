/*
 * Holds a settable local and remote IP endpoint pair.
 */
using System.Net;

namespace Sellaza.Net.Config
{
    public interface IConfig
    {
        IPEndPoint LocalEndPoint { get; set; }
        IPEndPoint RemoteEndPoint { get; set; }
    }
}
