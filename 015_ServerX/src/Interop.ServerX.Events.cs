namespace ServerX
{
    using System.Runtime.InteropServices;

    public delegate void _ISc_ServerXEvents_ConnectedEventHandler();

    public delegate void _ISc_ServerXEvents_DisconnectedEventHandler();

    /// <summary>
    /// The events of the server control, added through the event provider.
    /// </summary>
    [ComVisible(false)]
    public interface _ISc_ServerXEvents_Event
    {
        event _ISc_ServerXEvents_ConnectedEventHandler Connected;
        event _ISc_ServerXEvents_DisconnectedEventHandler Disconnected;
    }

    /// <summary>
    /// One advised sink: the cookie of its connection and the handler it was added for.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _ISc_ServerXEvents_SinkHelper
    {
        public int m_dwCookie;
        public _ISc_ServerXEvents_ConnectedEventHandler m_ConnectedDelegate;
        public _ISc_ServerXEvents_DisconnectedEventHandler m_DisconnectedDelegate;

        internal _ISc_ServerXEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    internal sealed partial class _ISc_ServerXEvents_EventProvider
    {
        /// <summary>
        /// Detaches every sink that is still advised and releases the connection point.
        /// </summary>
        private void ReleaseEventSinks()
        {
            lock (this)
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_ISc_ServerXEvents_SinkHelper sink in m_aEventSinkHelpers)
                    {
                        m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
        }
    }
}
