namespace Sellaza.OledDalneLio
{
    /// <summary>
    /// Configuration held by the PageManager; the pages read their settings from the provider.
    /// </summary>
    public class SystemConfiguration
    {
    }
}
