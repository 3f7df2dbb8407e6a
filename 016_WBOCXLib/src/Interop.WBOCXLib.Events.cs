namespace WBOCXLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The source interface of the skinning control's events, which the sink helper implements.
    /// </summary>
    [Guid("D30E8CF0-E2C8-4152-87E7-F24B707CE78F")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DWbocxEvents
    {
    }

    /// <summary>
    /// The events of the skinning control, added through the event provider.
    /// </summary>
    [ComVisible(false)]
    [ComEventInterface(typeof(_DWbocxEvents), typeof(_DWbocxEvents_EventProvider))]
    public interface _DWbocxEvents_Event
    {
    }

    internal sealed partial class _DWbocxEvents_EventProvider
    {
        /// <summary>
        /// Cleanup that Dispose runs: detaches every sink still advised and releases the connection point.
        /// </summary>
        private void Finalize()
        {
            lock (this)
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_DWbocxEvents_SinkHelper sink in m_aEventSinkHelpers)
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
