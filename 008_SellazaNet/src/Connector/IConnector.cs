using Sellaza.Job;

namespace Sellaza.Net.Connector
{
    /// <summary>
    /// A connector is the job a connection runs (Run until cancelled) and the target it sends to.
    /// </summary>
    internal interface IConnector : IJob, ISendTarget
    {
    }
}
