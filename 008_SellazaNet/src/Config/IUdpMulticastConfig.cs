/*
 * Adds no members to IConfig; only the interface type differs.
 */
namespace Sellaza.Net.Config
{
    public interface IUdpMulticastConfig : IConfig
    {
    }
}
