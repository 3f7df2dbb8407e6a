namespace RalreTia
{
    // The coclass interfaces and the event interface that the imported members above refer to.

    /// <summary>The account of a session: the name and password as the client sent them, and its
    /// current directory relative to the server root (e.g. "\docs\").</summary>
    public interface User
    {
        string Name { get; }
        string Password { get; }
        string CurrentPath { get; set; }
    }

    /// <summary>A client request handed to the events.</summary>
    public interface Request
    {
        ISession Session { get; }
    }

    public interface Response : IResponse { }
    public interface Certificate { }
    public interface DartStream : IDartStream { }
    public interface DartStrings : IDartStrings { }
    public interface CertificateStore : ICertificateStore { }
    public interface Sessions : ISessions { }
    public interface SecureFtpServer : ISecureFtpServer, _ISecureFtpServerEvents_Event { }

    /// <summary>Event side of the coclass; its add_/remove_ pairs live on the event provider.</summary>
    public interface _ISecureFtpServerEvents_Event { }

    internal sealed partial class _ISecureFtpServerEvents_EventProvider
    {
        /// <summary>
        /// Cleanup that Dispose runs: detaches every sink still advised and releases the connection point.
        /// </summary>
        private void Finalize()
        {
            lock (this)
            {
                if (this.m_ConnectionPoint == null) return;
                foreach (_ISecureFtpServerEvents_SinkHelper helper in this.m_aEventSinkHelpers)
                    this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                this.m_ConnectionPoint = null;
                this.m_aEventSinkHelpers = null;
            }
        }
    }
}
