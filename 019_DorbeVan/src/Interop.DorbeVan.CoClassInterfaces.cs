namespace DorbeVan
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The coclass interfaces of the type library: New on one of them creates its coclass.
    /// </summary>
    [ComImport]
    [Guid("39FDA06F-61BA-11D2-AD84-00105A17B608")]
    [CoClass(typeof(FtpClass))]
    public interface Ftp : IFtp, _IFtpEvents_Event
    {
    }

    [ComImport]
    [Guid("BCBDDE0A-C5A6-11D2-AD9C-00105A17B608")]
    [CoClass(typeof(ListEntriesClass))]
    public interface ListEntries : IListEntries
    {
    }

    [ComImport]
    [Guid("93D50103-C927-11D3-912C-00105A17B608")]
    [CoClass(typeof(CertificateStoreClass))]
    public interface CertificateStore : ICertificateStore
    {
    }

    /// <summary>
    /// Its coclass is the managed string list of the stand-in (stubs/AxDorbeVan), since COM
    /// classes cannot be created under Mono.
    /// </summary>
    [ComImport]
    [Guid("E9D55101-9683-11D2-BA68-0040053687FE")]
    [CoClass(typeof(DartStringList))]
    public interface DartStrings : IDartStrings
    {
    }

    /// <summary>
    /// One line of a listing: Type is "d" for a folder and "-" for a file.
    /// </summary>
    public interface ListEntry
    {
        string Name { get; }
        string Type { get; }
    }

    /// <summary>
    /// A certificate of the secure connection; PB Remote only passes it on.
    /// </summary>
    public interface Certificate
    {
    }

    public enum ConfirmConstants
    {
        ftpConfirmReplace = 0,
    }

    /// <summary>
    /// The events are added through the provider's add_ and remove_ methods, so the interface
    /// itself declares none.
    /// </summary>
    [ComVisible(false)]
    [ComEventInterface(typeof(_IFtpEvents), typeof(_IFtpEvents_EventProvider))]
    public interface _IFtpEvents_Event
    {
    }

    internal sealed partial class _IFtpEvents_EventProvider
    {
        /// <summary>
        /// Detaches every sink that is still advised and releases the connection point.
        /// </summary>
        private void Cleanup()
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint != null)
                {
                    foreach (_IFtpEvents_SinkHelper sink in this.m_aEventSinkHelpers)
                    {
                        this.m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                    this.m_ConnectionPoint = null;
                    this.m_aEventSinkHelpers = null;
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        ~_IFtpEvents_EventProvider()
        {
            this.Cleanup();
        }
    }
}
