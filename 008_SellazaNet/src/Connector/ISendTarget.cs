/*
 * Sends a byte array to a target and reports success as a boolean.
 */
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Net.Connector
{
    internal interface ISendTarget
    {
        
        Task<bool> Send(byte[] data, CancellationToken? ct = null);
    }
}
