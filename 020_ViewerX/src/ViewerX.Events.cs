/*
 * Bridges the viewer control's COM events to .NET delegates. The COM side calls methods on a sink
 * object by dispatch ID, and each sink invokes the matching delegate field when that field is set.
 * The event provider keeps three things: the control's connection point container, the connection
 * point it advises on, and the list of sinks it has advised. Each sink keeps in its cookie field
 * the value that Unadvise needs later. Teardown runs under a lock on the provider object itself,
 * and the provider's finalizer starts it.
 */
namespace ViewerX {
    using System.Runtime.InteropServices;

    /// <summary>
    /// The sink the provider advises on the control's connection point: each helper forwards the
    /// one event whose delegate the provider set and drops the others.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _INorneLorVNCViewerEvents_SinkHelper : _INorneLorVNCViewerEvents {

        /// <summary>
        /// The cookie the connection point returned when this sink was advised; Cleanup hands it
        /// back to Unadvise to detach this sink.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// There is one field per event, and each starts null. Only the event methods below read
        /// them, each checking its own field before invoking it.
        /// </summary>
        public _INorneLorVNCViewerEvents_ConnectedEventHandler m_ConnectedDelegate;
        public _INorneLorVNCViewerEvents_DisconnectedEventHandler m_DisconnectedDelegate;
        public _INorneLorVNCViewerEvents_ServerDimensionEventHandler m_ServerDimensionDelegate;
        public _INorneLorVNCViewerEvents_ScreenUpdatedEventHandler m_ScreenUpdatedDelegate;
        public _INorneLorVNCViewerEvents_ConnectingEventHandler m_ConnectingDelegate;
        public _INorneLorVNCViewerEvents_RequestShowEventHandler m_RequestShowDelegate;
        public _INorneLorVNCViewerEvents_RequestHideEventHandler m_RequestHideDelegate;
        public _INorneLorVNCViewerEvents_ConnectionAcceptedEventHandler m_ConnectionAcceptedDelegate;
        public _INorneLorVNCViewerEvents_AuthenticationFailedEventHandler m_AuthenticationFailedDelegate;
        public _INorneLorVNCViewerEvents_OnChatSessionStartedEventHandler m_OnChatSessionStartedDelegate;
        public _INorneLorVNCViewerEvents_OnChatSessionEndedEventHandler m_OnChatSessionEndedDelegate;
        public _INorneLorVNCViewerEvents_OnChatMessageSendEventHandler m_OnChatMessageSendDelegate;
        public _INorneLorVNCViewerEvents_OnChatMessageReceivedEventHandler m_OnChatMessageReceivedDelegate;
        public _INorneLorVNCViewerEvents_OnDisableRemoteInputChangedEventHandler m_OnDisableRemoteInputChangedDelegate;
        public _INorneLorVNCViewerEvents_OnAutoReconnectingEventHandler m_OnAutoReconnectingDelegate;
        public _INorneLorVNCViewerEvents_OnMouseMoveEventHandler m_OnMouseMoveDelegate;

        /// <summary>
        /// The control calls this method through IDispatch by this number, so each DispId must
        /// match the event interface's ID; renumbering one stops delivery of that event.
        /// </summary>
        [DispId(1)]
        public void Connected() {
            if ((this.m_ConnectedDelegate != null)) {
                this.m_ConnectedDelegate();
            }
        }

        [DispId(2)]
        public void Disconnected() {
            if ((this.m_DisconnectedDelegate != null)) {
                this.m_DisconnectedDelegate();
            }
        }

        /// <summary>
        /// Width and Height reach the delegate exactly as the COM caller supplied them; no range
        /// check is made here.
        /// </summary>
        [DispId(3)]
        public void ServerDimension(int Width, int Height) {
            if ((this.m_ServerDimensionDelegate != null)) {
                this.m_ServerDimensionDelegate(Width, Height);
            }
        }

        [DispId(4)]
        public void ScreenUpdated() {
            if ((this.m_ScreenUpdatedDelegate != null)) {
                this.m_ScreenUpdatedDelegate();
            }
        }

        /// <summary>
        /// Host and Port are forwarded unchanged, with no validation in this sink.
        /// </summary>
        [DispId(5)]
        public void Connecting(string Host, int Port) {
            if ((this.m_ConnectingDelegate != null)) {
                this.m_ConnectingDelegate(Host, Port);
            }
        }

        [DispId(6)]
        public void RequestShow() {
            if ((this.m_RequestShowDelegate != null)) {
                this.m_RequestShowDelegate();
            }
        }

        [DispId(7)]
        public void RequestHide() {
            if ((this.m_RequestHideDelegate != null)) {
                this.m_RequestHideDelegate();
            }
        }

        [DispId(8)]
        public void ConnectionAccepted() {
            if ((this.m_ConnectionAcceptedDelegate != null)) {
                this.m_ConnectionAcceptedDelegate();
            }
        }

        [DispId(9)]
        public void AuthenticationFailed() {
            if ((this.m_AuthenticationFailedDelegate != null)) {
                this.m_AuthenticationFailedDelegate();
            }
        }

        [DispId(10)]
        public void OnChatSessionStarted() {
            if ((this.m_OnChatSessionStartedDelegate != null)) {
                this.m_OnChatSessionStartedDelegate();
            }
        }

        [DispId(11)]
        public void OnChatSessionEnded() {
            if ((this.m_OnChatSessionEndedDelegate != null)) {
                this.m_OnChatSessionEndedDelegate();
            }
        }

        [DispId(12)]
        public void OnChatMessageSend() {
            if ((this.m_OnChatMessageSendDelegate != null)) {
                this.m_OnChatMessageSendDelegate();
            }
        }

        [DispId(13)]
        public void OnChatMessageReceived() {
            if ((this.m_OnChatMessageReceivedDelegate != null)) {
                this.m_OnChatMessageReceivedDelegate();
            }
        }

        [DispId(14)]
        public void OnDisableRemoteInputChanged() {
            if ((this.m_OnDisableRemoteInputChangedDelegate != null)) {
                this.m_OnDisableRemoteInputChangedDelegate();
            }
        }

        [DispId(15)]
        public void OnAutoReconnecting() {
            if ((this.m_OnAutoReconnectingDelegate != null)) {
                this.m_OnAutoReconnectingDelegate();
            }
        }

        /// <summary>
        /// The ID here is 17, not 16: the IDs are not consecutive, and no method in this sink uses
        /// 16.
        /// </summary>
        [DispId(17)]
        public void OnMouseMove(int X, int Y) {
            if ((this.m_OnMouseMoveDelegate != null)) {
                this.m_OnMouseMoveDelegate(X, Y);
            }
        }

        /// <summary>
        /// Internal, so code outside this assembly cannot create a sink.
        /// </summary>
        internal _INorneLorVNCViewerEvents_SinkHelper() {
        }
    }

    internal sealed partial class _INorneLorVNCViewerEvents_EventProvider : _INorneLorVNCViewerEvents_Event {

        /// <summary>
        /// The control's connection point container; Cleanup neither releases nor clears it.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>Null while no handler is added; set and cleared together with the list.</summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// These are the sinks advised on m_ConnectionPoint, each holding its cookie. Cleanup walks
        /// this list and then sets it to null, so code reading it must first check
        /// m_ConnectionPoint.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Unadvises every sink still attached and releases the connection point.
        /// </summary>
        private void Cleanup() {
            // Locks on the provider object itself, so Cleanup cannot interleave with other code
            // that locks the same object. The try/finally releases the lock even if Unadvise or
            // ReleaseComObject throws.
            System.Threading.Monitor.Enter(this);
            try {
                // Without a connection point nothing is advised, so a second call does nothing. So
                // does a call when no handler was ever added.
                if ((this.m_ConnectionPoint != null)) {
                    foreach (_INorneLorVNCViewerEvents_SinkHelper sinkHelper in this.m_aEventSinkHelpers) {
                        // If Unadvise throws for one sink, the loop stops there. The remaining
                        // sinks stay advised, and the connection point is neither released nor
                        // cleared.
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                    }
                    // Released only after every sink is unadvised, since Unadvise needs the
                    // connection point still alive.
                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                    // Both fields are nulled together, which keeps the rule that the list exists
                    // only while a connection point is held.
                    this.m_ConnectionPoint = null;
                    this.m_aEventSinkHelpers = null;
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Runs on the finalizer thread once the provider is unreachable, so sinks still advised
        /// then are detached there. Cleanup's null check makes the call harmless if they were
        /// already removed.
        /// </summary>
        ~_INorneLorVNCViewerEvents_EventProvider() {
            this.Cleanup();
        }
    }
}
