#pragma warning disable CS1591

namespace WBOCXLib
{
    using System.Runtime.InteropServices;
    using System;

    /// <summary>
    /// Wbocx Wrapper class handles all _DWbocxEvents Events.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DWbocxEvents_SinkHelper : _DWbocxEvents
    {
        public int m_dwCookie;

        internal _DWbocxEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    /// <summary>
    /// Wbocx Wrapper class Sets up EventProviders.
    /// </summary>
    internal sealed partial class _DWbocxEvents_EventProvider : _DWbocxEvents_Event, IDisposable
    {
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        private System.Collections.ArrayList m_aEventSinkHelpers;

        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
            Guid eventsIid = new Guid(0xD30E8CF0, 0xE2C8, 0x4152, 0x87, 0xE7, 0xF2, 0x4B, 0x70, 0x7C, 0xE7, 0x8F);
            // If the control exposes no connection point for this IID, the COM failure surfaces as
            // a COMException, and m_ConnectionPoint and the sink list stay unset.
            m_ConnectionPointContainer.FindConnectionPoint(ref eventsIid, out connectionPoint);
            m_ConnectionPoint = connectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Constructor for the _DWbocxEvents_EventProvider Utility Class.
        ///  Initalizes the variables in the Class.
        /// </summary>
        public _DWbocxEvents_EventProvider(object objIn)
        {
            // A null objIn passes this cast and stays null, but any other object that does not
            // implement IConnectionPointContainer throws InvalidCastException here.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)objIn;
        }

        /// <summary>
        /// Dispose method, To satisfy the IDIsposable Interface Contract.
        /// Calls finalize.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            // Suppressing finalization after the explicit cleanup keeps the runtime from running
            // it a second time.
            System.GC.SuppressFinalize(this);
        }
    }
}

#pragma warning restore CS1591
