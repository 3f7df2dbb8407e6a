namespace Sellaza.OledDalneLio.SysConfigInterface
{
    /// <summary>
    /// Mode settings edited on the MODE SETUP page. IsUpdated marks a changed version, domain or master mode.
    /// </summary>
    public class ModeInfo
    {
        public string Version { get; set; }

        public string Domain { get; set; }

        public bool IsMaster { get; set; }

        public bool IsUpdated { get; set; }
    }
}
