/*
 * Exposes the events of a COM event source as pairs of add and remove methods, one pair for each
 * event of _ISecureFtpServerEvents_Event. The constructor stores the source as an
 * IConnectionPointContainer without connecting. The first add call runs Init, which looks up one
 * connection point by a fixed interface GUID and starts a shared list of sink helpers. Every add
 * creates its own _ISecureFtpServerEvents_SinkHelper, Advises it on that connection point, and
 * stores the returned cookie and the one handler on the helper before listing it. Every remove
 * finds the first helper whose field for its event Equals the handler, Unadvises it, and, if the
 * list held only that helper, releases the connection point and clears both fields so the next add
 * starts again from Init. All add and remove calls lock on the provider instance.
 */
namespace RalreTia
{
    using System.Runtime.InteropServices;
    
    
    internal sealed partial class _ISecureFtpServerEvents_EventProvider : _ISecureFtpServerEvents_Event, System.IDisposable
    {
        
        /// <summary>
        /// The source object viewed as a connection-point container. It is assigned only in the
        /// constructor and read only by Init, so every reconnection after a full removal looks up
        /// the connection point on the same source.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds one sink helper for each successful add of any event kind, in the order added. It
        /// is null before the first add and again after the last helper is removed. Remove methods
        /// compare its Count with 1 to decide whether to let go of the connection point.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// A null value means not connected. Add methods test this field, not the list, to decide
        /// whether Init must run first. Init sets it, and only the last-helper branch of a remove
        /// sets it back to null.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Called only from add methods, under the lock, and only while m_ConnectionPoint is null.
        /// It replaces m_aEventSinkHelpers with a new empty list. In every path shown the list is
        /// already null whenever the connection point is null, so no listed helper is lost.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pConnectionPoint = null;
            // The identifier of the outgoing event interface to connect to, built from its sixteen
            // bytes in System.Guid byte-array order.
            System.Guid tmpGuid = new System.Guid(new byte[] { 90, 83, 195, 126, 60, 96, 150, 79, 147, 97, 135, 3, 196, 100, 84, 35 });
            // Asks the container for that interface's connection point. The ComTypes declaration
            // turns a failing HRESULT into an exception, so on failure Init leaves before either
            // field below is assigned, and the calling add advises nothing.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmpGuid, out pConnectionPoint);
            this.m_ConnectionPoint = pConnectionPoint;
            // Starts an empty list that this connection point's helpers will share, whatever their
            // event kind.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Subscribes one Command handler by giving it its own advised sink helper. Adding the same
        /// handler twice therefore creates two helpers and two COM connections, and each must be
        /// removed by its own call.
        /// </summary>
        public void add_Command(_ISecureFtpServerEvents_CommandEventHandler handler)
        {
            // Locking on the provider makes the lazy Init, the Advise and the list update one step
            // with respect to other add and remove calls on this instance.
            lock (this)
            {
                // This is the first subscription of any kind, or the first after the last one was
                // removed, so the provider connects before advising.
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                // Each subscription gets a new helper, and the event source calls back into that
                // helper.
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                // Advise registers the helper with the COM source and returns the cookie that
                // Unadvise needs later. If Advise throws, the helper is never given the handler or
                // listed, so nothing is left to undo.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                // The cookie is kept on the helper because remove finds helpers by delegate, not
                // by cookie, and needs the cookie to disconnect.
                tmpSinkHelper.m_dwCookie = cookie;
                // Only this delegate field is assigned here. The remove methods rely on this when
                // they skip helpers whose field for their own event is null.
                tmpSinkHelper.m_CommandDelegate = handler;
                // Appended at the end, so among duplicate handlers remove finds the oldest first.
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Unsubscribes one Command handler. The first helper in list order whose Command delegate
        /// Equals the handler is removed and Unadvised, then the method returns. A handler that was
        /// never added, or a null handler, matches nothing, so the call does nothing. Example:
        /// adding h twice and removing it once leaves one helper still holding h.
        /// </summary>
        public void remove_Command(_ISecureFtpServerEvents_CommandEventHandler handler)
        {
            lock (this)
            {
                // The list is null before any add and after the last removal, and then there is
                // nothing to disconnect.
                if ((this.m_aEventSinkHelpers != null))
                {
                    // The count is taken once, before the scan. The loop stays within bounds only
                    // because it returns right after its single RemoveAt, and the same snapshot
                    // tells whether the removed helper was the last one.
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        // Helpers created for other events have null here and are skipped, but
                        // they still count in helperCount.
                        if ((tmpSinkHelper.m_CommandDelegate != null))
                        {
                            // Delegates are equal when they have the same target object and the
                            // same method, so a new delegate that wraps the same instance method
                            // matches the one that was added.
                            if (tmpSinkHelper.m_CommandDelegate.Equals(handler))
                            {
                                // The helper at the matched index leaves the list first, and then
                                // its COM connection is ended by cookie.
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                // helperCount is the size before RemoveAt, so 1 means the list is
                                // now empty. Example: with one Command and one Status helper,
                                // removing Command sees 2 and keeps the connection point; removing
                                // Status afterwards sees 1 and releases it.
                                if ((helperCount == 1))
                                {
                                    // Drops this wrapper's reference to the connection point. Both
                                    // fields are then cleared, so the next add finds a null
                                    // connection point and runs Init to look it up again and start
                                    // a new list.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                // The method stops at the first match, so one call removes only
                                // one subscription; after RemoveAt the loop bound would no longer
                                // be accurate anyway.
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a ChangeDirectoryUp handler with the same steps as add_Command. The helper
        /// list and connection point are shared with every other event, so this call runs Init
        /// whenever no helper of any kind is currently listed.
        /// </summary>
        public void add_ChangeDirectoryUp(_ISecureFtpServerEvents_ChangeDirectoryUpEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                // Only the ChangeDirectoryUp field is filled, which is how
                // remove_ChangeDirectoryUp later tells this helper apart from helpers of other
                // events.
                tmpSinkHelper.m_ChangeDirectoryUpDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes the earliest ChangeDirectoryUp subscription whose delegate Equals the handler.
        /// Example: with list [Login h1, ChangeDirectoryUp h2], removing h2 skips index 0 because
        /// its field is null, matches index 1, Unadvises its cookie, and keeps the connection point
        /// because helperCount was 2.
        /// </summary>
        public void remove_ChangeDirectoryUp(_ISecureFtpServerEvents_ChangeDirectoryUpEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_ChangeDirectoryUpDelegate != null))
                        {
                            if (tmpSinkHelper.m_ChangeDirectoryUpDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                // The connection point is released only when this removal emptied
                                // the shared list. A remaining helper for any other event keeps it
                                // connected.
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a ChangeWorkingDirectory handler through its own helper and cookie. Each call
        /// costs one Advise on the COM source, even for a handler that is already subscribed.
        /// </summary>
        public void add_ChangeWorkingDirectory(_ISecureFtpServerEvents_ChangeWorkingDirectoryEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                // This runs while the lock is held, and the handler is attached to the helper only
                // after Advise has succeeded and returned its cookie.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_ChangeWorkingDirectoryDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Unsubscribes the first ChangeWorkingDirectory helper whose delegate Equals the handler.
        /// When no helper matches, the scan runs to helperCount and the method returns with the
        /// list and the connection point unchanged.
        /// </summary>
        public void remove_ChangeWorkingDirectory(_ISecureFtpServerEvents_ChangeWorkingDirectoryEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_ChangeWorkingDirectoryDelegate != null))
                        {
                            if (tmpSinkHelper.m_ChangeWorkingDirectoryDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                // Unadvise uses the cookie that Advise returned when this helper
                                // was added, so the COM source drops exactly this one connection.
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Adds a Delete subscription. If m_ConnectionPoint is null, Init first looks the
        /// connection point up and starts a new empty list, and this helper becomes its first
        /// entry.
        /// </summary>
        public void add_Delete(_ISecureFtpServerEvents_DeleteEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                // The Delete field alone identifies this helper to remove_Delete; the other event
                // fields play no part in matching it.
                tmpSinkHelper.m_DeleteDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Takes away one Delete subscription, matched by delegate equality. Example: with one
        /// helper holding only Delete handler h, removing h sees helperCount 1, Unadvises, calls
        /// ReleaseComObject and nulls both fields, so a later remove for any event returns at once.
        /// </summary>
        public void remove_Delete(_ISecureFtpServerEvents_DeleteEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_DeleteDelegate != null))
                        {
                            if (tmpSinkHelper.m_DeleteDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                // The cookie ends this helper's connection only; any other helpers
                                // advised on the same connection point keep theirs.
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a Help handler. The lock also covers the Init check, so two threads adding
        /// first handlers at the same time cannot both run Init and replace each other's helper
        /// list.
        /// </summary>
        public void add_Help(_ISecureFtpServerEvents_HelpEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_HelpDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes the first Help helper whose delegate Equals the handler. If the list is null
        /// because nothing is subscribed, the method returns without touching the connection point,
        /// which is null as well in that state.
        /// </summary>
        public void remove_Help(_ISecureFtpServerEvents_HelpEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_HelpDelegate != null))
                        {
                            if (tmpSinkHelper.m_HelpDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                // Example: with two Help helpers, the first removal sees 2 and
                                // only Unadvises; the second sees 1 and also releases the
                                // connection point.
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a List handler in its own helper. The cookie is stored before the helper
        /// joins the shared list, so every listed helper carries the cookie from its own Advise.
        /// </summary>
        public void add_List(_ISecureFtpServerEvents_ListEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_ListDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Unsubscribes one List handler. The index moves forward only over helpers that are
        /// skipped. On a match the method removes the helper, Unadvises it and returns, so no index
        /// after the removed entry is read with the old count.
        /// </summary>
        public void remove_List(_ISecureFtpServerEvents_ListEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_ListDelegate != null))
                        {
                            if (tmpSinkHelper.m_ListDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a Login handler. Like every add, it returns only after the helper has been
        /// advised on the source and listed.
        /// </summary>
        public void add_Login(_ISecureFtpServerEvents_LoginEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_LoginDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes one Login subscription. Example: with list [Login h, Login h], the first call
        /// removes index 0 and sees helperCount 2, so the connection point stays; a second call
        /// removes the remaining helper, sees 1, and releases it.
        /// </summary>
        public void remove_Login(_ISecureFtpServerEvents_LoginEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_LoginDelegate != null))
                        {
                            if (tmpSinkHelper.m_LoginDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a Logout handler. The helper is advised before it is listed, so a failed
        /// Advise leaves the list exactly as it was.
        /// </summary>
        public void add_Logout(_ISecureFtpServerEvents_LogoutEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_LogoutDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes one Logout subscription. Because matching uses Equals, a handler built from a
        /// different method, or from a different target instance than the one added, finds no
        /// helper, and the call has no effect.
        /// </summary>
        public void remove_Logout(_ISecureFtpServerEvents_LogoutEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_LogoutDelegate != null))
                        {
                            if (tmpSinkHelper.m_LogoutDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a MakeDirectory handler. After a full removal has cleared both fields, this
        /// add reconnects through Init, using the container the constructor stored.
        /// </summary>
        public void add_MakeDirectory(_ISecureFtpServerEvents_MakeDirectoryEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_MakeDirectoryDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes the earliest MakeDirectory helper whose delegate Equals the handler. Removing
        /// from the middle of the list shifts later helpers down one index, which is harmless
        /// because the method returns straight away.
        /// </summary>
        public void remove_MakeDirectory(_ISecureFtpServerEvents_MakeDirectoryEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_MakeDirectoryDelegate != null))
                        {
                            if (tmpSinkHelper.m_MakeDirectoryDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a NameList handler. Its helper is separate from any helper for other events,
        /// even when the same object handles several events.
        /// </summary>
        public void add_NameList(_ISecureFtpServerEvents_NameListEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_NameListDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Unsubscribes one NameList handler. Helpers of other kinds are stepped over but counted,
        /// so this removal releases the connection point only if no other subscription of any kind
        /// remains.
        /// </summary>
        public void remove_NameList(_ISecureFtpServerEvents_NameListEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_NameListDelegate != null))
                        {
                            if (tmpSinkHelper.m_NameListDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a RemoveDirectory handler, connecting first through Init if no connection
        /// point is currently held.
        /// </summary>
        public void add_RemoveDirectory(_ISecureFtpServerEvents_RemoveDirectoryEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_RemoveDirectoryDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes the first RemoveDirectory helper matching the handler, Unadvises it by its
        /// stored cookie, and stops. A second identical subscription, if one exists, stays until
        /// another call removes it.
        /// </summary>
        public void remove_RemoveDirectory(_ISecureFtpServerEvents_RemoveDirectoryEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_RemoveDirectoryDelegate != null))
                        {
                            if (tmpSinkHelper.m_RemoveDirectoryDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a Rename handler with its own Advise cookie, which is recorded on the helper
        /// for the matching remove.
        /// </summary>
        public void add_Rename(_ISecureFtpServerEvents_RenameEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_RenameDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Unsubscribes one Rename handler. Example: with list [Rename a, Rename b] and b removed,
        /// index 0 fails the Equals test, index 1 matches, helperCount is 2, and the connection
        /// point stays for a.
        /// </summary>
        public void remove_Rename(_ISecureFtpServerEvents_RenameEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_RenameDelegate != null))
                        {
                            if (tmpSinkHelper.m_RenameDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a Retrieve handler; the helper is listed only after a successful Advise,
        /// under the provider lock.
        /// </summary>
        public void add_Retrieve(_ISecureFtpServerEvents_RetrieveEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_RetrieveDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes one Retrieve subscription matched by delegate equality. If the handler was added
        /// for a different event only, its helper's Retrieve field is null and it is skipped, so
        /// the call changes nothing.
        /// </summary>
        public void remove_Retrieve(_ISecureFtpServerEvents_RetrieveEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_RetrieveDelegate != null))
                        {
                            if (tmpSinkHelper.m_RetrieveDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a SessionInit handler. Calling it after every subscription was removed runs
        /// Init again and starts a new list.
        /// </summary>
        public void add_SessionInit(_ISecureFtpServerEvents_SessionInitEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_SessionInitDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes the earliest SessionInit helper whose delegate Equals the handler. The helper
        /// leaves the list before Unadvise runs with its cookie.
        /// </summary>
        public void remove_SessionInit(_ISecureFtpServerEvents_SessionInitEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_SessionInitDelegate != null))
                        {
                            if (tmpSinkHelper.m_SessionInitDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a SessionEnd handler through a newly advised helper, which adds one more
        /// entry to the shared list.
        /// </summary>
        public void add_SessionEnd(_ISecureFtpServerEvents_SessionEndEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_SessionEndDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Unsubscribes one SessionEnd handler. The release branch depends on the count of all
        /// listed helpers, not just SessionEnd ones.
        /// </summary>
        public void remove_SessionEnd(_ISecureFtpServerEvents_SessionEndEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_SessionEndDelegate != null))
                        {
                            if (tmpSinkHelper.m_SessionEndDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a Site handler. If Init or Advise throws, the exception leaves the lock and
        /// no helper is listed for this handler.
        /// </summary>
        public void add_Site(_ISecureFtpServerEvents_SiteEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_SiteDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes the first Site helper whose delegate Equals the handler and returns. A null
        /// handler never equals a stored delegate, so it removes nothing.
        /// </summary>
        public void remove_Site(_ISecureFtpServerEvents_SiteEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_SiteDelegate != null))
                        {
                            if (tmpSinkHelper.m_SiteDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a Status handler in its own advised helper; the handler is stored only in
        /// that helper's Status field.
        /// </summary>
        public void add_Status(_ISecureFtpServerEvents_StatusEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_StatusDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes one Status subscription. Example: with list [Status s] and s removed,
        /// helperCount is 1, so after Unadvise the connection point is released and both fields
        /// become null.
        /// </summary>
        public void remove_Status(_ISecureFtpServerEvents_StatusEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_StatusDelegate != null))
                        {
                            if (tmpSinkHelper.m_StatusDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a Store handler, connecting first if the connection point is null, then
        /// advising and listing a new helper.
        /// </summary>
        public void add_Store(_ISecureFtpServerEvents_StoreEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_StoreDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Unsubscribes the earliest Store helper whose delegate Equals the handler. Nothing
        /// happens if the list is null or has no match.
        /// </summary>
        public void remove_Store(_ISecureFtpServerEvents_StoreEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_StoreDelegate != null))
                        {
                            if (tmpSinkHelper.m_StoreDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes a StructureMount handler with the same connect, advise, record and list steps
        /// as the other add methods.
        /// </summary>
        public void add_StructureMount(_ISecureFtpServerEvents_StructureMountEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_StructureMountDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes one StructureMount subscription found by delegate equality. Helpers for other
        /// events are skipped but still counted toward the release decision.
        /// </summary>
        public void remove_StructureMount(_ISecureFtpServerEvents_StructureMountEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_StructureMountDelegate != null))
                        {
                            if (tmpSinkHelper.m_StructureMountDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes an Append handler. Its cookie and delegate are stored on a new helper that
        /// joins the shared list.
        /// </summary>
        public void add_Append(_ISecureFtpServerEvents_AppendEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_AppendDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes the first Append helper whose delegate Equals the handler. When that was the
        /// only listed helper, the connection point is released so the next add reconnects.
        /// </summary>
        public void remove_Append(_ISecureFtpServerEvents_AppendEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_AppendDelegate != null))
                        {
                            if (tmpSinkHelper.m_AppendDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes an Error handler through its own advised helper, under the same lock as every
        /// other add and remove.
        /// </summary>
        public void add_Error(_ISecureFtpServerEvents_ErrorEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_ErrorDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Unsubscribes one Error handler. Example: with list [Error e, Store s], removing e sees
        /// helperCount 2, so s keeps the connection point in use.
        /// </summary>
        public void remove_Error(_ISecureFtpServerEvents_ErrorEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_ErrorDelegate != null))
                        {
                            if (tmpSinkHelper.m_ErrorDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes an Authenticate handler. Each call adds exactly one helper and one COM
        /// connection, however many Authenticate handlers already exist.
        /// </summary>
        public void add_Authenticate(_ISecureFtpServerEvents_AuthenticateEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = new _ISecureFtpServerEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_AuthenticateDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes the earliest Authenticate helper whose delegate Equals the handler. If it was
        /// the last listed helper of any kind, the connection point is released and both fields are
        /// cleared.
        /// </summary>
        public void remove_Authenticate(_ISecureFtpServerEvents_AuthenticateEventHandler handler)
        {
            lock (this)
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (
                    ; (helperIndex < helperCount); 
                    helperIndex = (helperIndex + 1))
                    {
                        _ISecureFtpServerEvents_SinkHelper tmpSinkHelper = ((_ISecureFtpServerEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((tmpSinkHelper.m_AuthenticateDelegate != null))
                        {
                            if (tmpSinkHelper.m_AuthenticateDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                                this.m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                                if ((helperCount == 1))
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Stores the source object as an IConnectionPointContainer without connecting; nothing is
        /// advised until the first add call. The cast throws InvalidCastException if the object
        /// does not support that interface, so no provider is built around such an object.
        /// </summary>
        public _ISecureFtpServerEvents_EventProvider(object connectionPointContainer_)
        {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(connectionPointContainer_));
        }
        
        /// <summary>
        /// Runs the class's Finalize method directly, then GC.SuppressFinalize keeps the garbage
        /// collector from calling it a second time for this instance.
        /// </summary>
        public void Dispose()
        {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
