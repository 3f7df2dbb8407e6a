/*
 * Exposes the viewer control's outgoing COM events as ordinary .NET events. An event interface
 * declares sixteen events with dispatch ids and delegate types, and the ComEventInterface
 * attribute binds it to the provider class that does the wiring. Adding a handler finds the
 * control's connection point on first use, creates one sink helper per handler, subscribes it with
 * Advise, and keeps the helper and its cookie in a list shared by every event. Removing a handler
 * finds the first helper holding an equal delegate for that event and unsubscribes it with
 * Unadvise; when that helper was the last one, the connection point is released so the next add
 * starts over. Every add and remove locks the provider instance, so the connection point and the
 * helper list only change under that lock.
 */
namespace ViewerX {
    using System.Threading;
    using System.Collections;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Declares no members. It only carries the GUID and type-library flags of the control's
    /// outgoing dispatch interface; the events themselves are declared on
    /// _INorneLorVNCViewerEvents_Event.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FOleAutomation | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden)]
    [Guid("301C38CE-584C-4E08-A545-140A08892FB0")]
    public interface _INorneLorVNCViewerEvents {
    }

    /// <summary>
    /// ComEventInterface tells the runtime that adding or removing a handler on this interface's
    /// events goes through the provider class below, which is built with the COM object as its
    /// container. InterfaceIsIDispatch marks the interface as dispatch-only, so each event is
    /// identified by its DispId and not by a vtable slot.
    /// </summary>
    [ComEventInterface(typeof(_INorneLorVNCViewerEvents), typeof(_INorneLorVNCViewerEvents_EventProvider)),
     TypeLibType(TypeLibTypeFlags.FHidden), 
     InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _INorneLorVNCViewerEvents_Event {

        /// <summary>
        /// Each DispId is the dispatch id of this event in the control's source interface. The ids
        /// and the delegate signatures have to agree with the control's type library, or calls from
        /// the control will not line up with the events declared here.
        /// </summary>
        [DispId(1)]
        event _INorneLorVNCViewerEvents_ConnectedEventHandler Connected;

        [DispId(2)]
        event _INorneLorVNCViewerEvents_DisconnectedEventHandler Disconnected;

        /// <summary>
        /// ServerDimension is one of three events that carry data; its delegate takes two ints,
        /// Width and then Height.
        /// </summary>
        [DispId(3)]
        event _INorneLorVNCViewerEvents_ServerDimensionEventHandler ServerDimension;

        [DispId(4)]
        event _INorneLorVNCViewerEvents_ScreenUpdatedEventHandler ScreenUpdated;

        /// <summary>
        /// Connecting is the only event whose arguments include a string: the host, followed by an
        /// int port.
        /// </summary>
        [DispId(5)]
        event _INorneLorVNCViewerEvents_ConnectingEventHandler Connecting;

        [DispId(6)]
        event _INorneLorVNCViewerEvents_RequestShowEventHandler RequestShow;

        [DispId(7)]
        event _INorneLorVNCViewerEvents_RequestHideEventHandler RequestHide;

        [DispId(8)]
        event _INorneLorVNCViewerEvents_ConnectionAcceptedEventHandler ConnectionAccepted;

        /// <summary>
        /// DispIds 1 to 15 run in sequence and each id appears once; two events sharing an id would
        /// make them indistinguishable to the control.
        /// </summary>
        [DispId(9)]
        event _INorneLorVNCViewerEvents_AuthenticationFailedEventHandler AuthenticationFailed;

        [DispId(10)]
        event _INorneLorVNCViewerEvents_OnChatSessionStartedEventHandler OnChatSessionStarted;

        [DispId(11)]
        event _INorneLorVNCViewerEvents_OnChatSessionEndedEventHandler OnChatSessionEnded;

        [DispId(12)]
        event _INorneLorVNCViewerEvents_OnChatMessageSendEventHandler OnChatMessageSend;

        [DispId(13)]
        event _INorneLorVNCViewerEvents_OnChatMessageReceivedEventHandler OnChatMessageReceived;

        [DispId(14)]
        event _INorneLorVNCViewerEvents_OnDisableRemoteInputChangedEventHandler OnDisableRemoteInputChanged;

        [DispId(15)]
        event _INorneLorVNCViewerEvents_OnAutoReconnectingEventHandler OnAutoReconnecting;
        /// <summary>
        /// The id here is 17 and not 16, and it has to stay 17: the number must match what the
        /// control sends for this event, not its position in this list.
        /// </summary>
        [DispId(17)]
        event _INorneLorVNCViewerEvents_OnMouseMoveEventHandler OnMouseMove;
    }

    /// <summary>
    /// Parameterless delegates such as this one only signal that the event happened; the handler
    /// receives no data from the control.
    /// </summary>
    public delegate void _INorneLorVNCViewerEvents_ConnectedEventHandler();

    public delegate void _INorneLorVNCViewerEvents_DisconnectedEventHandler();

    /// <summary>
    /// Width and Height arrive as two plain ints in the order declared, and the handler has to keep
    /// that order when it reads them.
    /// </summary>
    public delegate void _INorneLorVNCViewerEvents_ServerDimensionEventHandler(int Width, int Height);

    public delegate void _INorneLorVNCViewerEvents_ScreenUpdatedEventHandler();

    /// <summary>
    /// Host arrives as a .NET string and Port as an int, in this order.
    /// </summary>
    public delegate void _INorneLorVNCViewerEvents_ConnectingEventHandler(string Host, int Port);

    public delegate void _INorneLorVNCViewerEvents_RequestShowEventHandler();

    public delegate void _INorneLorVNCViewerEvents_RequestHideEventHandler();

    public delegate void _INorneLorVNCViewerEvents_ConnectionAcceptedEventHandler();

    public delegate void _INorneLorVNCViewerEvents_AuthenticationFailedEventHandler();

    public delegate void _INorneLorVNCViewerEvents_OnChatSessionStartedEventHandler();

    public delegate void _INorneLorVNCViewerEvents_OnChatSessionEndedEventHandler();

    public delegate void _INorneLorVNCViewerEvents_OnChatMessageSendEventHandler();

    public delegate void _INorneLorVNCViewerEvents_OnChatMessageReceivedEventHandler();

    public delegate void _INorneLorVNCViewerEvents_OnDisableRemoteInputChangedEventHandler();

    public delegate void _INorneLorVNCViewerEvents_OnAutoReconnectingEventHandler();

    /// <summary>
    /// X and Y arrive as ints in the declared order, as with ServerDimension.
    /// </summary>
    public delegate void _INorneLorVNCViewerEvents_OnMouseMoveEventHandler(int X, int Y);

    internal sealed partial class _INorneLorVNCViewerEvents_EventProvider : 
            System.IDisposable {

        /// <summary>
        /// Every handler gets its own sink helper and its own Advise cookie, so subscribing one
        /// delegate twice creates two independent COM subscriptions. The other fifteen events
        /// repeat these accessors and differ only in which delegate field of the helper they set
        /// and test.
        /// </summary>
        public event _INorneLorVNCViewerEvents_ConnectedEventHandler Connected {
            add {
                // Locks the provider instance itself, so a concurrent add or remove on any of the
                // sixteen events waits. The lookup, the Advise and the list insert therefore
                // happen as one step.
                Monitor.Enter(this);
                try {
                    // A null connection point means either that no handler has been added yet or
                    // that the last one was removed and the point was released. In both cases Init
                    // looks the point up again and starts a fresh, empty helper list.
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    // The helper is the object the control calls back into. Only this event's
                    // delegate field gets set on it, so its other fields stay null and the remove
                    // accessors of the other events pass over it.
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    // Advise registers the helper with the control and returns the cookie that
                    // Unadvise needs later. If Advise throws, the helper is never stored, and the
                    // finally block still releases the lock.
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    // The cookie is kept on the helper because it is the only handle for ending
                    // this one subscription without touching the others.
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_ConnectedDelegate = value;
                    // The list is shared by every event and keeps the order in which handlers were
                    // added. That order decides which of two equal subscriptions a later remove
                    // takes first.
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    // Exiting in finally keeps the lock balanced when Init, FindConnectionPoint or
                    // Advise throws partway through an add.
                    Monitor.Exit(this);
                }
            }
            // Removing a handler that was never added walks the list and changes nothing, without
            // raising an error. Removing after everything was released skips the list entirely.
            remove {
                Monitor.Enter(this);
                try {
                    // The list is null before the first add and after the last helper has been
                    // removed, so this guard turns remove into a no-op in both states.
                    if ((this.m_aEventSinkHelpers != null)) {
                        // len is the count before any removal. After RemoveAt the list holds len -
                        // 1 items, which is why len > 1 below means that helpers still remain.
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        // The do-while is entered only for a non-empty list. With len = 0 the body
                        // would read index 0 of an empty list and throw.
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // Delegate.Equals compares target and method, so one instance
                                // method subscribed from two different objects counts as two
                                // handlers. Only a helper whose Connected field is set and equal
                                // to value is a candidate.
                                if (((sinkHelper.m_ConnectedDelegate != null) 
                                            && (sinkHelper.m_ConnectedDelegate.Equals(value) == true))) {
                                    // Only the first match is removed before the loop stops.
                                    // Example: the list is [Connected A, Disconnected B, Connected
                                    // A]; removing Connected A takes index 0 and leaves
                                    // [Disconnected B, Connected A], so the second subscription
                                    // stays live.
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    // Unadvise uses the cookie returned by this helper's own
                                    // Advise, so exactly that subscription ends and no other.
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        // Breaking right after RemoveAt means the indices, which
                                        // shifted down by one, are never read with the stale len.
                                        break;
                                    }
                                    else {
                                        // len was 1, so the list is now empty. The runtime wrapper
                                        // for the connection point is released and both fields are
                                        // cleared, which lets the next add run Init and find the
                                        // point again.
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                // Reached only when the helper at index did not match, so the scan
                                // moves on to the next entry; a helper belonging to another event
                                // always ends up here.
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Uses the same add and remove scheme as Connected; a helper created here sets only its
        /// Disconnected delegate field.
        /// </summary>
        public event _INorneLorVNCViewerEvents_DisconnectedEventHandler Disconnected {
            add {
                Monitor.Enter(this);
                try {
                    // Once the connection point is set, later adds for any of the events reuse it.
                    // Init runs again only after a remove has released the point.
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    // The delegate is stored only after Advise has returned, so any helper kept in
                    // the list holds both a cookie and a delegate.
                    sinkHelper.m_DisconnectedDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // A helper created by another event's add has a null Disconnected
                                // field, and the null test keeps Equals from being called on that
                                // field.
                                if (((sinkHelper.m_DisconnectedDelegate != null) 
                                            && (sinkHelper.m_DisconnectedDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        // Example: Connected A and then Disconnected B were added.
                                        // Removing B finds len = 2 and breaks early, keeping the
                                        // point; removing A afterwards finds len = 1 and releases
                                        // it.
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Events whose delegates take arguments use the same helper list; the arguments come into
        /// play only when the control calls the helper back.
        /// </summary>
        public event _INorneLorVNCViewerEvents_ServerDimensionEventHandler ServerDimension {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    // Each add costs one Advise call on the control, so N handlers across all the
                    // events mean N separate registrations and not one shared sink.
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_ServerDimensionDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // For multicast delegates, Equals compares the whole invocation
                                // lists. A helper given A + B is therefore not matched by removing
                                // A alone, and one given only A is not matched by removing A + B.
                                if (((sinkHelper.m_ServerDimensionDelegate != null) 
                                            && (sinkHelper.m_ServerDimensionDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        // Release happens only here, when the last helper of any
                                        // event is removed; as long as any event still has a
                                        // handler, the connection point is kept.
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// ScreenUpdated follows the same scheme: the connection point is found on first use and
        /// each handler gets one helper.
        /// </summary>
        public event _INorneLorVNCViewerEvents_ScreenUpdatedEventHandler ScreenUpdated {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    // Only m_ScreenUpdatedDelegate is filled in, which ties this helper to this
                    // one event for its whole lifetime in the list.
                    sinkHelper.m_ScreenUpdatedDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                if (((sinkHelper.m_ScreenUpdatedDelegate != null) 
                                            && (sinkHelper.m_ScreenUpdatedDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    // Unadvise runs after the helper has already been taken out of
                                    // the list. If it throws, the helper stays removed and the
                                    // finally block still exits the lock.
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        // Uses the same release as the other events: the point and
                                        // the list are cleared together under the lock.
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }
        /// <summary>
        /// Connecting is wired exactly like the parameterless events; the string and int arguments
        /// need no special handling at subscription time.
        /// </summary>
        public event _INorneLorVNCViewerEvents_ConnectingEventHandler Connecting {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    // The out cookie starts at 0 only so that the local is definitely assigned;
                    // Advise overwrites it on success.
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_ConnectingDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // The match is by delegate equality and not by reference, so an
                                // equal delegate built again at the call site still removes the
                                // original subscription.
                                if (((sinkHelper.m_ConnectingDelegate != null) 
                                            && (sinkHelper.m_ConnectingDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        // Clearing the point and the list together keeps both null
                                        // or both set, which the add accessors (checking the
                                        // point) and the remove accessors (checking the list) rely
                                        // on.
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// RequestShow keeps the same locking and helper scheme as the rest of the provider.
        /// </summary>
        public event _INorneLorVNCViewerEvents_RequestShowEventHandler RequestShow {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_RequestShowDelegate = value;
                    // Add is not idempotent: subscribing the same delegate again appends a second
                    // helper with a new cookie, and each needs its own remove.
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // A list full of helpers for other events makes this loop scan
                                // every entry and leave with no change.
                                if (((sinkHelper.m_RequestShowDelegate != null) 
                                            && (sinkHelper.m_RequestShowDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        // After this release, a remove for any other event finds
                                        // the list null and does nothing until some add runs Init
                                        // again.
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// RequestHide repeats the same accessors, with the lock held across lookup, Advise and
        /// insert.
        /// </summary>
        public event _INorneLorVNCViewerEvents_RequestHideEventHandler RequestHide {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        // Because this check and Init run under the lock, two threads adding at
                        // the same time cannot both look up the point.
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_RequestHideDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        // len stays fixed for the whole loop. That works only because the loop
                        // exits right after its single RemoveAt and never continues over the
                        // shortened list.
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                if (((sinkHelper.m_RequestHideDelegate != null) 
                                            && (sinkHelper.m_RequestHideDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        // ReleaseComObject drops the runtime wrapper's reference
                                        // to the connection point, and the field is nulled too so
                                        // that no later call goes through a released wrapper.
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }
        /// <summary>
        /// ConnectionAccepted uses the same one-helper-per-handler subscription as the events
        /// above.
        /// </summary>
        public event _INorneLorVNCViewerEvents_ConnectionAcceptedEventHandler ConnectionAccepted {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    // The helper is added to the list only after its cookie and delegate are both
                    // set, so a remove never meets a half-filled entry.
                    sinkHelper.m_ConnectionAcceptedDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                if (((sinkHelper.m_ConnectionAcceptedDelegate != null) 
                                            && (sinkHelper.m_ConnectionAcceptedDelegate.Equals(value) == true))) {
                                    // Removal from the list comes before Unadvise, so the list
                                    // never holds a helper whose subscription has already ended.
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// AuthenticationFailed is wired like the other parameterless events.
        /// </summary>
        public event _INorneLorVNCViewerEvents_AuthenticationFailedEventHandler AuthenticationFailed {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    // Advise can call into the control, and the control is called while the
                    // provider's lock is held.
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_AuthenticationFailedDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // Besides the null test, value has to equal the stored delegate; a
                                // null value never matches, because the stored field is checked
                                // for null first.
                                if (((sinkHelper.m_AuthenticationFailedDelegate != null) 
                                            && (sinkHelper.m_AuthenticationFailedDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        // Clearing the fields here makes remove a no-op for every
                                        // event until the next add runs Init.
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// OnChatSessionStarted is wired the same way; its handler takes no arguments.
        /// </summary>
        public event _INorneLorVNCViewerEvents_OnChatSessionStartedEventHandler OnChatSessionStarted {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    // Every helper is a separate object passed to Advise, so each subscription can
                    // be ended on its own by its cookie.
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_OnChatSessionStartedDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // Helpers are compared in list order, so the oldest matching
                                // subscription is the one removed.
                                if (((sinkHelper.m_OnChatSessionStartedDelegate != null) 
                                            && (sinkHelper.m_OnChatSessionStartedDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// OnChatSessionEnded reuses the same add and remove steps with its own delegate field.
        /// </summary>
        public event _INorneLorVNCViewerEvents_OnChatSessionEndedEventHandler OnChatSessionEnded {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    // The value is stored as given; nothing here checks whether it is null.
                    sinkHelper.m_OnChatSessionEndedDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                if (((sinkHelper.m_OnChatSessionEndedDelegate != null) 
                                            && (sinkHelper.m_OnChatSessionEndedDelegate.Equals(value) == true))) {
                                    // When a match is found, the helper leaves the list and the
                                    // COM subscription in the same locked step.
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// OnChatMessageSend is wired like the other chat events, with no arguments passed to the
        /// handler.
        /// </summary>
        public event _INorneLorVNCViewerEvents_OnChatMessageSendEventHandler OnChatMessageSend {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    // Only this event's field is written, so the same helper cannot also serve
                    // another event's handler.
                    sinkHelper.m_OnChatMessageSendDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                if (((sinkHelper.m_OnChatMessageSendDelegate != null) 
                                            && (sinkHelper.m_OnChatMessageSendDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        // Example: OnChatMessageSend X is the only helper left;
                                        // len = 1, so after Unadvise the point is released and
                                        // both fields become null.
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }
        /// <summary>
        /// OnChatMessageReceived follows the same scheme, and each handler is its own subscription.
        /// </summary>
        public event _INorneLorVNCViewerEvents_OnChatMessageReceivedEventHandler OnChatMessageReceived {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    // The cookie is written onto the helper before the helper joins the shared
                    // list.
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_OnChatMessageReceivedDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // Removing a delegate that was added to a different event does not
                                // match here, because only the OnChatMessageReceived field is
                                // compared.
                                if (((sinkHelper.m_OnChatMessageReceivedDelegate != null) 
                                            && (sinkHelper.m_OnChatMessageReceivedDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }
        /// <summary>
        /// OnDisableRemoteInputChanged is wired like the other parameterless events.
        /// </summary>
        public event _INorneLorVNCViewerEvents_OnDisableRemoteInputChangedEventHandler OnDisableRemoteInputChanged {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    // The connection point is known to be non-null at this point, either already
                    // set or just found by Init.
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_OnDisableRemoteInputChangedDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // A removal scan that finds no match runs to the end of the list
                                // with index stepping by one, so its cost grows with the number of
                                // helpers for all events.
                                if (((sinkHelper.m_OnDisableRemoteInputChangedDelegate != null) 
                                            && (sinkHelper.m_OnDisableRemoteInputChangedDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }
        /// <summary>
        /// OnAutoReconnecting shares the same provider lock, list and connection point with all the
        /// other events.
        /// </summary>
        public event _INorneLorVNCViewerEvents_OnAutoReconnectingEventHandler OnAutoReconnecting {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    // This is the helper's only non-null delegate field, so it identifies the
                    // event this subscription belongs to.
                    sinkHelper.m_OnAutoReconnectingDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // If the same delegate was added here twice, the first of those
                                // two helpers in list order is removed.
                                if (((sinkHelper.m_OnAutoReconnectingDelegate != null) 
                                            && (sinkHelper.m_OnAutoReconnectingDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// OnMouseMove is the third event with arguments and uses the same helper list as the rest.
        /// </summary>
        public event _INorneLorVNCViewerEvents_OnMouseMoveEventHandler OnMouseMove {
            add {
                Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _INorneLorVNCViewerEvents_SinkHelper sinkHelper = new _INorneLorVNCViewerEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    // The delegate is kept as given; the X and Y values reach it only when the
                    // control raises the event.
                    sinkHelper.m_OnMouseMoveDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally {
                    Monitor.Exit(this);
                }
            }
            remove {
                Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int len = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((index < len)) {
                            do {
                                _INorneLorVNCViewerEvents_SinkHelper sinkHelper = ((_INorneLorVNCViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // Equal delegates added to other events are not matched here,
                                // because the test reads only m_OnMouseMoveDelegate.
                                if (((sinkHelper.m_OnMouseMoveDelegate != null) 
                                            && (sinkHelper.m_OnMouseMoveDelegate.Equals(value) == true))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                    if ((len > 1)) {
                                        break;
                                    }
                                    else {
                                        // The last subscription of any event triggers this
                                        // release, whichever event it belongs to.
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                        break;
                                    }
                                }
                                index = (index + 1);
                            }
                            while ((index < len));
                        }
                    }
                }
                finally {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Only stores the container cast to IConnectionPointContainer; no connection point is
        /// looked up until the first handler is added. If the container does not implement that
        /// interface, the cast throws InvalidCastException here.
        /// </summary>
        public _INorneLorVNCViewerEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container);
        }

        /// <summary>
        /// Looks up the connection point for the event interface identified by the GUID built below
        /// and starts an empty helper list. The add accessors call it only under the lock, and only
        /// while the point is null.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
            // System.Guid's byte-array constructor requires exactly 16 bytes and throws
            // ArgumentException for any other length.
            System.Guid tempGuid = new System.Guid(new byte[] {
                        206,
                        56,
                        28,
                        48,
                        76,
                        88,
                        8,
                        78,
                        165,
                        69,
                        20,
                        10,
                        8,
                        137,
                        47,
                        176});
            // On the ComTypes interface, a failing HRESULT from FindConnectionPoint is raised as
            // an exception. In that case the fields are not touched and the caller's add stops
            // before Advise.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tempGuid, out tempConnectionPoint);
            this.m_ConnectionPoint = tempConnectionPoint;
            // Creating a new list on each Init means no helper from before a release is carried
            // over; the point and the list are set here together.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Runs the finalizer's cleanup synchronously, then SuppressFinalize stops the runtime from
        /// running it again when the object is collected.
        /// </summary>
        public void Dispose() {
            // Cleanup runs before SuppressFinalize, so if Cleanup throws, finalization stays
            // registered for the object.
            this.Cleanup();
            System.GC.SuppressFinalize(this);
        }
    }
}
