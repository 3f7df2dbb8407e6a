/*
 * Exposes a COM object's outgoing events as .NET Connected and Disconnected events. The
 * constructor keeps the object as a connection point container. The first handler added calls
 * Init, which looks up the connection point and creates the helper list. Each added handler gets
 * its own sink helper, advised on that point with its cookie stored. Removing a handler unadvises
 * its helper, and the connection point is released once the last helper is gone.
 */
namespace ServerX
{
    using System.Runtime.InteropServices;

    internal sealed partial class _ISc_ServerXEvents_EventProvider : _ISc_ServerXEvents_Event, System.IDisposable
    {
        /// <summary>
        /// Set by a cast in the constructor, so an object that does not implement the container
        /// interface makes the constructor throw InvalidCastException.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer = null;

        /// <summary>
        /// Holds the sink helpers for both events in one list. It is null until the first add and
        /// again after the last helper is removed, and remove uses that null as its no-subscribers
        /// check.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers = null;

        /// <summary>
        /// Null doubles as the not-initialized flag that each add accessor checks before calling
        /// Init.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint = null;

        public _ISc_ServerXEvents_EventProvider(object connectionPointContainer)
        {
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)connectionPointContainer;
        }

        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
            // Identifier of the source interface whose connection point is requested.
            System.Guid guid = new System.Guid("{27193501-8349-4C4B-A363-3AAAA5444FDB}");
            m_ConnectionPointContainer.FindConnectionPoint(ref guid, out connectionPoint);
            m_ConnectionPoint = connectionPoint;
            // Init replaces any existing list, so it is only called while m_ConnectionPoint is
            // null.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        public event _ISc_ServerXEvents_ConnectedEventHandler Connected
        {
            add
            {
                lock (this)
                {
                    if (m_ConnectionPoint == null)
                    {
                        Init();
                    }
                    _ISc_ServerXEvents_SinkHelper sinkHelper = new _ISc_ServerXEvents_SinkHelper();
                    int cookie = 0;
                    // Advise runs before the delegate is stored or the helper is listed, so an
                    // exception here leaves the list unchanged.
                    m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_ConnectedDelegate = value;
                    m_aEventSinkHelpers.Add(sinkHelper);
                }
            }
            remove
            {
                lock (this)
                {
                    if (m_aEventSinkHelpers == null)
                    {
                        return;
                    }
                    // count is read before RemoveAt, so it is the list size including the helper
                    // about to be removed.
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _ISc_ServerXEvents_SinkHelper sinkHelper = (_ISc_ServerXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (sinkHelper.m_ConnectedDelegate != null && sinkHelper.m_ConnectedDelegate.Equals(value))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Example: with one helper, count is 1 and the list becomes empty, so
                            // the connection point is released and both fields reset, letting the
                            // next add call Init again. With 3 helpers, count is 3 and the point
                            // is kept. Helpers of the other event are counted too.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            // Only the first matching helper is removed, so a handler added twice
                            // needs two removes.
                            break;
                        }
                    }
                }
            }
        }

        public event _ISc_ServerXEvents_DisconnectedEventHandler Disconnected
        {
            add
            {
                lock (this)
                {
                    if (m_ConnectionPoint == null)
                    {
                        Init();
                    }
                    _ISc_ServerXEvents_SinkHelper sinkHelper = new _ISc_ServerXEvents_SinkHelper();
                    int cookie = 0;
                    m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_DisconnectedDelegate = value;
                    m_aEventSinkHelpers.Add(sinkHelper);
                }
            }
            remove
            {
                lock (this)
                {
                    if (m_aEventSinkHelpers == null)
                    {
                        return;
                    }
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _ISc_ServerXEvents_SinkHelper sinkHelper = (_ISc_ServerXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Helpers created for Connected have no Disconnected delegate, so the null
                        // check skips them.
                        if (sinkHelper.m_DisconnectedDelegate != null && sinkHelper.m_DisconnectedDelegate.Equals(value))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        public void Dispose()
        {
            ReleaseEventSinks();
            // SuppressFinalize tells the runtime not to call this object's finalizer after Dispose
            // has run.
            System.GC.SuppressFinalize(this);
        }
    }
}
