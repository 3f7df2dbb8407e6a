namespace Sellaza.OledDalneLio.SysConfigInterface
{
    /// <summary>
    /// Output settings edited on the OUTPUT setup page. IsUpdated marks a chosen resolution or mosaic mode.
    /// </summary>
    public class OutputInfo
    {
        public string Resolution { get; set; }

        public bool IsMosaic { get; set; }

        public bool IsUpdated { get; set; }
    }
}
