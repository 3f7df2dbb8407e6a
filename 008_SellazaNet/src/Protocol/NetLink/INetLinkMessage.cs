/*
 * A NetLink message, with a settable flag for whether it carries data.
 */
namespace Sellaza.Net.Protocol.NetLink
{
    public interface INetLinkMessage
    {
        bool IsDataMessage { get; set; }
    }
}
