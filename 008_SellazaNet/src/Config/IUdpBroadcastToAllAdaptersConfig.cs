/*
 * Declares nothing beyond IConfig; only the type itself differs.
 */
namespace Sellaza.Net.Config
{
    public interface IUdpBroadcastToAllAdaptersConfig : IConfig
    {
    }
}
