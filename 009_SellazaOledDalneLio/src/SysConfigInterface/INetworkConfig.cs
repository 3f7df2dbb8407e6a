/*
 * Network contract: adapter NetworkInfo entries, the current adapter index and its info, the host
 * name, and saving one NetworkInfo.
 */
namespace Sellaza.OledDalneLio.SysConfigInterface
{
    public interface INetworkConfig
    {
        NetworkInfo CurrNetworkInfo { get; set; }

        NetworkInfo[] NetworkInfos { get; set; }

        void InitializeNetworkConfig();

        NetworkInfo[] GetAdapterInfo();

        int GetCurAdapterIndex();

        NetworkInfo GetCurrentAdapterInfo(int index);

        string GetHostName();

        bool SaveNetworkConfig(NetworkInfo networkInfos);
    }
}
