/*
 * Bridges a COM component's connection-point events to .NET delegates and declares the COM classes
 * and enums that go with it. _IFtpEvents_EventProvider wraps the COM object's
 * IConnectionPointContainer and, on the first handler added, looks up the connection point for the
 * events interface. Each add_ call creates a new _IFtpEvents_SinkHelper holding exactly one
 * delegate, advises it on the connection point, and records the returned cookie. When the COM
 * object raises an event it calls every advised sink, and each sink forwards only to the delegate
 * it holds. remove_ calls find the matching sink, unadvise it by its cookie, and release the
 * connection point once the last sink is gone. The provider guards its sink list and connection
 * point with a lock on itself.
 */
namespace DorbeVan
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.InteropServices;
    using System.Security.Permissions;
    using System.Collections;
    
    
    /// <summary>
    /// COM-visible sink passed to IConnectionPoint.Advise; the COM source calls its _IFtpEvents
    /// methods directly. The provider fills exactly one of the six delegate fields per instance.
    /// The other five stay null, so every other event method on that sink returns without doing
    /// anything. ClassInterfaceType.None means COM sees only the _IFtpEvents interface, not a
    /// generated class interface.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _IFtpEvents_SinkHelper : _IFtpEvents
    {
        
        /// <summary>
        /// Public so the provider can assign it right after Advise. When several handlers are
        /// subscribed, each one is carried by its own sink object rather than being combined into
        /// one multicast delegate here.
        /// </summary>
        public DorbeVan._IFtpEvents_ErrorEventHandler m_ErrorDelegate;
        
        public DorbeVan._IFtpEvents_ProgressEventHandler m_ProgressDelegate;
        
        public DorbeVan._IFtpEvents_StateEventHandler m_StateDelegate;
        
        public DorbeVan._IFtpEvents_Progress64EventHandler m_Progress64Delegate;
        
        public DorbeVan._IFtpEvents_CertificateEventHandler m_CertificateDelegate;
        
        public DorbeVan._IFtpEvents_AuthenticateEventHandler m_AuthenticateDelegate;
        
        /// <summary>
        /// Cookie returned by Advise for this sink. The provider passes it back to Unadvise when
        /// the handler is removed, so it has to identify this exact sink and no other.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Forwards the COM Error event unchanged; it does nothing when this sink was created for a
        /// different event.
        /// </summary>
        public void Error(DorbeVan.ErrorConstants number, string description)
        {
            if ((this.m_ErrorDelegate != null))
            {
                this.m_ErrorDelegate(number, description);
            }
        }
        
        /// <summary>
        /// Passes the five arguments straight to the handler. The ints are handed on as they
        /// arrive, with no scaling and no range checks.
        /// </summary>
        public void Progress(DorbeVan.CommandConstants command, DorbeVan.StatusConstants status, string reply, int count, int size)
        {
            if ((this.m_ProgressDelegate != null))
            {
                this.m_ProgressDelegate(command, status, reply, count, size);
            }
        }
        
        public void State()
        {
            if ((this.m_StateDelegate != null))
            {
                this.m_StateDelegate();
            }
        }
        
        /// <summary>
        /// Passes the four count and size ints through as separate values. Nothing here combines
        /// them, so any combining is up to the handler.
        /// </summary>
        public void Progress64(DorbeVan.CommandConstants command, DorbeVan.StatusConstants status, string reply, int countLow, int countHigh, int sizeLow, int sizeHigh)
        {
            if ((this.m_Progress64Delegate != null))
            {
                this.m_Progress64Delegate(command, status, reply, countLow, countHigh, sizeLow, sizeHigh);
            }
        }
        
        public void Certificate()
        {
            if ((this.m_CertificateDelegate != null))
            {
                this.m_CertificateDelegate();
            }
        }
        
        /// <summary>
        /// accept is passed by ref into the handler, so a value the handler assigns reaches the COM
        /// caller. With no Authenticate handler on this sink, accept keeps whatever value the
        /// caller supplied.
        /// </summary>
        public void Authenticate(DorbeVan.Certificate certificate, bool nameMatch, bool dateValid, bool trusted, ref bool accept)
        {
            if ((this.m_AuthenticateDelegate != null))
            {
                this.m_AuthenticateDelegate(certificate, nameMatch, dateValid, trusted, ref accept);
            }
        }

        /// <summary>
        /// Internal, so only code in this assembly such as the provider creates sinks. Every field
        /// starts as zero or null, and the provider sets the cookie and one delegate after Advise
        /// returns.
        /// </summary>
        internal _IFtpEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_ErrorDelegate = null;
            this.m_ProgressDelegate = null;
            this.m_StateDelegate = null;
            this.m_Progress64Delegate = null;
            this.m_CertificateDelegate = null;
            this.m_AuthenticateDelegate = null;
        }
    }
    
    internal sealed partial class _IFtpEvents_EventProvider : DorbeVan._IFtpEvents_Event, System.IDisposable
    {
        
        /// <summary>
        /// Set once by the constructor and never replaced. Init reads it each time the connection
        /// point must be looked up again.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds one sink per subscribed handler, across all six event types, in the order they
        /// were added. It is null before the first add and again after the last sink has been
        /// removed.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null until the first add_ call runs Init, and set back to null when the last sink is
        /// removed. The add_ methods test this field to decide whether Init must run.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Looks up the connection point for the events interface and starts a new, empty sink
        /// list. Callers run it only while holding the lock and only when m_ConnectionPoint is
        /// null. Because it replaces the list, calling it while sinks are still registered would
        /// lose track of their cookies.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
            System.Guid eventsIid;
            // These sixteen bytes go to the Guid(byte[]) constructor and must form the exact IID
            // of the source interface the COM object exposes. Changing any byte makes
            // FindConnectionPoint look up a different interface.
            byte[] iidBytes = new byte[16];
            iidBytes[0] = 113;
            iidBytes[1] = 160;
            iidBytes[2] = 253;
            iidBytes[3] = 57;
            iidBytes[4] = 186;
            iidBytes[5] = 97;
            iidBytes[6] = 210;
            iidBytes[7] = 17;
            iidBytes[8] = 173;
            iidBytes[9] = 132;
            iidBytes[10] = 0;
            iidBytes[11] = 16;
            iidBytes[12] = 90;
            iidBytes[13] = 23;
            iidBytes[14] = 182;
            iidBytes[15] = 8;
            eventsIid = new System.Guid(iidBytes);
            // If the object has no connection point for this IID the call fails. The exception
            // then leaves the add_ method through its finally block, and the list has not been
            // created yet.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref eventsIid, out connectionPoint);
            this.m_ConnectionPoint = connectionPoint;
            // A fresh list every time, because any earlier list was set to null when the previous
            // last sink was removed.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Runs under the provider lock. Init is called lazily, then a new sink is advised and its
        /// cookie and handler are stored before the sink is added to the list. If Advise throws,
        /// the sink never reaches the list and the lock is still released by the finally block.
        /// </summary>
        public void add_Error(DorbeVan._IFtpEvents_ErrorEventHandler handler)
        {
            // All twelve add_ and remove_ methods lock on this same object, so changes to the sink
            // list and the connection point never interleave.
            System.Threading.Monitor.Enter(this);
            try
            {
                // A null connection point means either no handler has ever been added, or the last
                // one was removed and everything was released. Either way the lookup has to be
                // done again.
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                DorbeVan._IFtpEvents_SinkHelper _SinkHelper = new DorbeVan._IFtpEvents_SinkHelper();
                int cookie = 0;
                // The connection point gets the new sink and returns the cookie. From this point
                // on, the COM object can call any of the sink's event methods.
                this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                _SinkHelper.m_dwCookie = cookie;
                // Only this one delegate is set on the sink, which is what makes it forward Error
                // and nothing else.
                _SinkHelper.m_ErrorDelegate = handler;
                this.m_aEventSinkHelpers.Add(_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first sink whose Error delegate equals handler, then stops scanning. If the
        /// same handler was added twice, it takes two calls to remove both. A handler that was
        /// never added, a null handler, or an empty provider leaves everything unchanged.
        /// </summary>
        public void remove_Error(DorbeVan._IFtpEvents_ErrorEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // Null when nothing was ever added or after the last sink was released. In that
                // case there is nothing to unadvise.
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    // Skips the loop when the list exists but holds no sinks.
                    if ((helperIndex < helperCount))
                    {
                        while (true)
                        {
                            DorbeVan._IFtpEvents_SinkHelper ctrlSink = ((DorbeVan._IFtpEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                            // Delegate.Equals is true when the target and method match, so a newly
                            // created delegate for the same method on the same object still finds
                            // the sink. Sinks made for other events have a null Error delegate and
                            // are passed over.
                            if (((ctrlSink.m_ErrorDelegate != null) 
                                        && (ctrlSink.m_ErrorDelegate.Equals(handler) == true)))
                            {
                                // The sink is removed from the list before Unadvise is called. If
                                // Unadvise throws, the list no longer holds this sink, but the
                                // lock is still released.
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(ctrlSink.m_dwCookie);
                                // helperCount is the count before RemoveAt. A value above 1 means
                                // other sinks remain, so the connection point must stay alive for
                                // them.
                                if ((helperCount > 1))
                                {
                                    break;
                                }
                                // Example: a list with one sink whose handler matches. helperCount
                                // is 1, so the code gets here, releases the connection point, and
                                // nulls both fields. The next add_ then runs Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            // Example: three sinks with the match at index 2. Indexes 0 and 1 are
                            // stepped past, the match at 2 is removed, and helperCount 3 keeps the
                            // connection point. With no match at all, the index reaches 3 and the
                            // loop ends.
                            helperIndex = (helperIndex + 1);
                            if ((helperIndex >= helperCount))
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same steps as add_Error, but the new sink carries a Progress delegate.
        /// </summary>
        public void add_Progress(DorbeVan._IFtpEvents_ProgressEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                DorbeVan._IFtpEvents_SinkHelper _SinkHelper = new DorbeVan._IFtpEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                _SinkHelper.m_dwCookie = cookie;
                _SinkHelper.m_ProgressDelegate = handler;
                this.m_aEventSinkHelpers.Add(_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same scan and release rules as remove_Error, comparing each sink's Progress delegate.
        /// </summary>
        public void remove_Progress(DorbeVan._IFtpEvents_ProgressEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    if ((helperIndex < helperCount))
                    {
                        while (true)
                        {
                            DorbeVan._IFtpEvents_SinkHelper ctrlSink = ((DorbeVan._IFtpEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                            if (((ctrlSink.m_ProgressDelegate != null) 
                                        && (ctrlSink.m_ProgressDelegate.Equals(handler) == true)))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(ctrlSink.m_dwCookie);
                                if ((helperCount > 1))
                                {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            helperIndex = (helperIndex + 1);
                            if ((helperIndex >= helperCount))
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same steps as add_Error, but the new sink carries a State delegate.
        /// </summary>
        public void add_State(DorbeVan._IFtpEvents_StateEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                DorbeVan._IFtpEvents_SinkHelper _SinkHelper = new DorbeVan._IFtpEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                _SinkHelper.m_dwCookie = cookie;
                _SinkHelper.m_StateDelegate = handler;
                this.m_aEventSinkHelpers.Add(_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same scan and release rules as remove_Error, comparing each sink's State delegate.
        /// </summary>
        public void remove_State(DorbeVan._IFtpEvents_StateEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    if ((helperIndex < helperCount))
                    {
                        while (true)
                        {
                            DorbeVan._IFtpEvents_SinkHelper ctrlSink = ((DorbeVan._IFtpEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                            if (((ctrlSink.m_StateDelegate != null) 
                                        && (ctrlSink.m_StateDelegate.Equals(handler) == true)))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(ctrlSink.m_dwCookie);
                                if ((helperCount > 1))
                                {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            helperIndex = (helperIndex + 1);
                            if ((helperIndex >= helperCount))
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same steps as add_Error, but the new sink carries a Progress64 delegate.
        /// </summary>
        public void add_Progress64(DorbeVan._IFtpEvents_Progress64EventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                DorbeVan._IFtpEvents_SinkHelper _SinkHelper = new DorbeVan._IFtpEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                _SinkHelper.m_dwCookie = cookie;
                _SinkHelper.m_Progress64Delegate = handler;
                this.m_aEventSinkHelpers.Add(_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same scan and release rules as remove_Error, comparing each sink's Progress64 delegate.
        /// </summary>
        public void remove_Progress64(DorbeVan._IFtpEvents_Progress64EventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    if ((helperIndex < helperCount))
                    {
                        while (true)
                        {
                            DorbeVan._IFtpEvents_SinkHelper ctrlSink = ((DorbeVan._IFtpEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                            if (((ctrlSink.m_Progress64Delegate != null) 
                                        && (ctrlSink.m_Progress64Delegate.Equals(handler) == true)))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(ctrlSink.m_dwCookie);
                                if ((helperCount > 1))
                                {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            helperIndex = (helperIndex + 1);
                            if ((helperIndex >= helperCount))
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same steps as add_Error, but the new sink carries a Certificate delegate.
        /// </summary>
        public void add_Certificate(DorbeVan._IFtpEvents_CertificateEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                DorbeVan._IFtpEvents_SinkHelper _SinkHelper = new DorbeVan._IFtpEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                _SinkHelper.m_dwCookie = cookie;
                _SinkHelper.m_CertificateDelegate = handler;
                this.m_aEventSinkHelpers.Add(_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same scan and release rules as remove_Error, comparing each sink's Certificate delegate.
        /// </summary>
        public void remove_Certificate(DorbeVan._IFtpEvents_CertificateEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    if ((helperIndex < helperCount))
                    {
                        while (true)
                        {
                            DorbeVan._IFtpEvents_SinkHelper ctrlSink = ((DorbeVan._IFtpEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                            if (((ctrlSink.m_CertificateDelegate != null) 
                                        && (ctrlSink.m_CertificateDelegate.Equals(handler) == true)))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(ctrlSink.m_dwCookie);
                                if ((helperCount > 1))
                                {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            helperIndex = (helperIndex + 1);
                            if ((helperIndex >= helperCount))
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same steps as add_Error, but the new sink carries an Authenticate delegate.
        /// </summary>
        public void add_Authenticate(DorbeVan._IFtpEvents_AuthenticateEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                DorbeVan._IFtpEvents_SinkHelper _SinkHelper = new DorbeVan._IFtpEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                _SinkHelper.m_dwCookie = cookie;
                _SinkHelper.m_AuthenticateDelegate = handler;
                this.m_aEventSinkHelpers.Add(_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same scan and release rules as remove_Error, comparing each sink's Authenticate
        /// delegate.
        /// </summary>
        public void remove_Authenticate(DorbeVan._IFtpEvents_AuthenticateEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    if ((helperIndex < helperCount))
                    {
                        while (true)
                        {
                            DorbeVan._IFtpEvents_SinkHelper ctrlSink = ((DorbeVan._IFtpEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                            if (((ctrlSink.m_AuthenticateDelegate != null) 
                                        && (ctrlSink.m_AuthenticateDelegate.Equals(handler) == true)))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(ctrlSink.m_dwCookie);
                                if ((helperCount > 1))
                                {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            helperIndex = (helperIndex + 1);
                            if ((helperIndex >= helperCount))
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Only stores the container; no COM call happens until the first handler is added. The
        /// explicit cast throws InvalidCastException when container does not implement
        /// IConnectionPointContainer.
        /// </summary>
        public _IFtpEvents_EventProvider(object container)
        {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Calls Cleanup and then asks the garbage collector to skip this object's finalizer.
        /// </summary>
        public void Dispose()
        {
            this.Cleanup();
            System.GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// The Guid attribute ties this enum to its entry in the type library. The single-bit values 1,
    /// 2, 4, 8 and 16 sit next to combined values that are ORs of them.
    /// </summary>
    [Guid("790C4482-66E2-11D3-90F0-10105A17B608")]
    public enum AuthenticationTypeConstants
    {
        
        atNone = 0,
        
        atSecureData = 1,
        
        atImplicitControl = 2,
        
        atExplicitControl = 4,
        
        atHashLogin = 8,
        
        atExplicitAutoControl = 16,
        
        /// <summary>
        /// Combined values: 3 is atSecureData | atImplicitControl (1 | 2), 5 is 1 | 4, and 9 is 1 |
        /// 8.
        /// </summary>
        atImplicitNormal = 3,
        
        atExplicitNormal = 5,
        
        atFirewallReady = 9,
        
        /// <summary>
        /// 33 is atSecureData (1) | 32. No member here is named for 32 on its own.
        /// </summary>
        atImplicitLogin = 33,
    }

    /// <summary>
    /// Runtime-callable wrapper for a creatable, licensed COM class. Every method is extern with
    /// InternalCall, so interop sends each call to the COM object using the dispatch ID shown. Each
    /// ID must match the type library. BStr parameters are marshaled as COM BSTR strings.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("93D50104-C927-11D3-912C-00105A17B608")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FLicensed)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class CertificateStoreClass : DorbeVan.ICertificateStore, DorbeVan.CertificateStore
    {
        
        /// <summary>
        /// Takes no arguments and returns nothing, so its effect can only be seen through the
        /// store's other members.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        public virtual extern void Refresh();
        
        /// <summary>
        /// All three text arguments travel as BSTRs. The result comes back as a COM interface
        /// pointer wrapped as a Certificate.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern DorbeVan.Certificate Find([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, DorbeVan.StoreLocationConstants Location, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string IssuedBy, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string SerialNumber);
        
        /// <summary>
        /// Only Name and Usage are required. The four parameters marked Optional can be left out by
        /// C# callers, in which case CACertificate is null and the value types get their defaults,
        /// such as 0 for Lifetime and false for UseSignatureKey.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern DorbeVan.Certificate CreateCert([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, DorbeVan.KeyUsageConstants Usage, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] DorbeVan.Certificate CACertificate, [System.Runtime.InteropServices.OptionalAttribute()] int Lifetime, [System.Runtime.InteropServices.OptionalAttribute()] bool UseSignatureKey, [System.Runtime.InteropServices.OptionalAttribute()] DorbeVan.ProviderConstants Provider);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        public virtual extern void DeleteCert([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] DorbeVan.Certificate Cert);
        
        /// <summary>
        /// Password is optional; if it is omitted, a C# caller passes null for it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        public virtual extern void Load([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string CertFileName, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Password);
    }

    /// <summary>
    /// Command codes reported by the Progress events. The values run from 0 to 40 with no gaps,
    /// followed by two aliases that repeat earlier values.
    /// </summary>
    [Guid("40B1B665-61BC-11D2-AD84-00105A17B608")]
    public enum CommandConstants
    {
        
        /// <summary>
        /// Value 0 is the first command code; the rest count up by one from here.
        /// </summary>
        ftpUserCommand = 0,
        
        ftpUser = 1,
        
        ftpPassword = 2,
        
        ftpAccount = 3,
        
        ftpChangeDirectory = 4,
        
        ftpChangeDirectoryUp = 5,
        
        ftpStructureMount = 6,
        
        ftpQuit = 7,
        
        ftpReinitialize = 8,
        
        ftpPort = 9,
        
        ftpPassive = 10,
        
        ftpType = 11,
        
        ftpFileStructure = 12,
        
        ftpTransferMode = 13,
        
        ftpRetrieve = 14,
        
        ftpStore = 15,
        
        ftpStoreUnique = 16,
        
        ftpAppend = 17,
        
        ftpAllocate = 18,
        
        ftpRestart = 19,
        
        ftpRenameFrom = 20,
        
        ftpRenameTo = 21,
        
        ftpAbort = 22,
        
        ftpDelete = 23,
        
        ftpRemoveDirectory = 24,
        
        ftpMakeDirectory = 25,
        
        ftpPrintDirectory = 26,
        
        ftpList = 27,
        
        ftpNameList = 28,
        
        ftpSite = 29,
        
        ftpSystem = 30,
        
        ftpStatus = 31,
        
        ftpHelp = 32,
        
        ftpNoOperation = 33,
        
        ftpSize = 34,
        
        ftpOpen = 35,
        
        ftpAuthTls = 36,
        
        ftpAuthSsl = 37,
        
        ftpCCC = 38,
        
        ftpPBSZ = 39,
        
        ftpPROT = 40,
        // The names PB Remote's forms use.
        cmdLogin = 1,
        /// <summary>
        /// Has the same value, 4, as ftpChangeDirectory, just as cmdLogin has the same value, 1, as
        /// ftpUser. Each pair compares equal, and ToString on either value may return either of its
        /// names.
        /// </summary>
        commandDIRECTORY = 4,
    }

    /// <summary>
    /// Runtime-callable wrapper for a creatable COM string collection. Because it also implements
    /// IEnumerable, a foreach over it goes through the COM enumerator.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("E9D55102-9683-11D2-BA68-0040053687FE")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public class DartStringsClass : DorbeVan.IDartStrings, DorbeVan.DartStrings, System.Collections.IEnumerable
    {
        
        /// <summary>
        /// DispId -4 is the standard COM DISPID for a new enumerator. The custom marshaler turns
        /// the returned COM IEnumVARIANT into a .NET IEnumerator, and FRestricted keeps the method
        /// out of normal scripting view.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, Cus" +
            "tomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "")]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        
        /// <summary>
        /// StartAfter is an optional VARIANT passed by ref, so the COM side can see, and change,
        /// the value the caller supplies. The match is returned as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string Find([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string SubString, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object StartAfter);
        
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        public virtual extern void Clear();
        
        /// <summary>
        /// Index goes across as a VARIANT by ref. The removed item comes back as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string Remove([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        
        /// <summary>
        /// Index is optional; a C# caller that leaves it out passes 0.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        public virtual extern void Add([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Item, [System.Runtime.InteropServices.OptionalAttribute()] int Index);
    }

    /// <summary>
    /// Error codes passed to the Error event. ptOk is 0, and the other codes fall into separate
    /// numeric ranges: 100xx, 110xx, 111xx, 120xx, 121xx and one code at 14001.
    /// </summary>
    [Guid("A5F739A1-0DD6-11D2-AAAC-0020AFFAEFB4")]
    public enum ErrorConstants
    {
        
        /// <summary>
        /// The only zero member, so it is also what a default ErrorConstants value holds.
        /// </summary>
        ptOk = 0,
        
        ptNoAccess = 10013,
        
        ptOptionNotSupported = 10042,
        
        ptAddressInUse = 10048,
        
        ptAddressNotAvailable = 10049,
        
        ptNetworkDown = 10050,
        
        ptNetworkUnreachable = 10051,
        
        ptNetworkReset = 10052,
        
        ptConnectionAborted = 10053,
        
        ptConnectionReset = 10054,
        
        ptNoBufferSpace = 10055,
        
        ptNotConnected = 10057,
        
        ptTimeout = 10060,
        
        ptConnectionRefused = 10061,
        
        ptHostUnreachable = 10065,
        
        ptNotInitialized = 10093,
        
        ptHostNotFound = 11001,
        
        ptTryAgain = 11002,
        
        ptNoRecovery = 11003,
        
        ptNoData = 11004,
        
        ptError = 11100,
        
        ptProtocol = 11101,
        
        ptFile = 11102,
        
        ptAbort = 11103,
        
        ptInvalidParam1 = 12001,
        
        ptInvalidParam2 = 12002,
        
        ptInvalidParam3 = 12003,
        
        ptInvalidParam4 = 12004,
        
        ptHttpInvalidUrl = 12005,
        
        ptInvalidProperty = 12009,
        
        ptBlocked = 12011,
        
        ptAuthentication = 12012,
        
        ptCompile = 12013,
        
        ptConnected = 12014,
        
        ptFormatError = 12015,
        
        ptServerError = 12016,
        
        ptNotFound = 12017,
        
        ptNotImplemented = 12018,
        
        ptOperationRefused = 12019,
        
        ptNoCertificate = 12020,
        
        ptInvalidMailAddress = 12021,
        
        ptNoSecurity = 12022,
        
        ptSocks4NoAcceptableMethods = 12024,
        
        ptSocks5ServerFailure = 12031,
        
        ptSocks5NoRuleSet = 12032,
        
        ptSocks5NetworkUnreachable = 12033,
        
        ptSocks5HostUnreachable = 12034,
        
        ptSocks5ConnectionRefused = 12035,
        
        ptSocks5TTLExpired = 12036,
        
        ptSocks5CommandNotSupported = 12037,
        
        ptSocks5AddressTypeNotSupported = 12038,
        
        ptSocks5AuthFailed = 12039,
        
        ptSocks4RequestRejected = 12091,
        
        ptSocks4NoIdentd = 12092,
        
        ptSocks4DifferentUserID = 12093,
        
        ptHeader = 12101,
        
        /// <summary>
        /// The only member in the 14000 range, and the highest value in the enum.
        /// </summary>
        zipError = 14001,
    }

    /// <summary>
    /// Three consecutive values, 0 to 2, with ftpFile as the zero and therefore default member.
    /// </summary>
    [Guid("40B1B662-61BC-11D2-AD84-00105A17B608")]
    public enum FileStructureConstants
    {
        
        ftpFile = 0,
        
        ftpRecord = 1,
        
        ftpPage = 2,
    }
}
