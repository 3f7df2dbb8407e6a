#pragma warning disable CS1591

namespace RalreTia
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The Ftp Variables Interface
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("E021DE22-DD80-40D7-9F83-1A06A44CD92F")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface IFtpVariable
    {
        
        /// <summary>
        /// The variable name
        /// </summary>
        [DispId(1)]
        string Name
        {
            
            // Each accessor repeats DispId 1 so both late-bound and vtable calls map to the same
            // member; removing the attribute on one accessor would split them.
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            // BStr marshalling means a null string crosses as a null BSTR, not as an empty one.
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [DispId(1)]
            set;
        }
        
        /// <summary>
        /// The variable value
        /// </summary>
        [DispId(2)]
        object Value
        {
            
            // UnmanagedType.Struct on an object means a VARIANT, so numbers, strings and other
            // automation values all pass through unchanged in type.
            [DispId(2)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            // The value is passed in only; the component keeps its own copy once the call returns.
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            [DispId(2)]
            set;
        }
    }
    
    /// <summary>
    /// \brief The Ftp Variables collection.
    /// 
    /// The Ftp Variables collection keeps track of all Vars substituted
    /// upon receiving a GET or PUT event.  If the user modifies the Value
    /// property of any Var then when the event handler returns the path
    /// property is read and all subsequent file I/O is redirected to this
    /// value.
    /// 
    /// Upon start up the Secure FTP Server interrogates the collection
    /// and checks for any undefined variables (i.e. that are referenced in
    /// the ftp root directory path or defined for the event handler).  Any
    /// undefined variables will result in an eftpInvalidSubstitutionVariable
    /// error and the component will not start.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("130DB3A0-7F3B-4DD1-8538-DD67F14B5573")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface IFtpVariables : System.Collections.IEnumerable
    {
        
        /// <summary>
        /// Obtain the number of items in the collection.
        /// </summary>
        [DispId(1)]
        int Count
        {
            // Read-only; the count changes only through Add and Remove.
            [DispId(1)]
            get;
        }
        
        /// <summary>
        /// Add an item to the collection.
        /// </summary>
        [DispId(2)]
        void Add([In()][MarshalAs(UnmanagedType.Interface)] IFtpVariable FtpVariable);
        
        /// <summary>
        /// Remove an item from the collection.
        /// </summary>
        [DispId(3)]
        void Remove([In()][MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// DispId -4 is the COM DISPID_NEWENUM slot, so foreach over this collection enumerates via
        /// the server's IEnumVARIANT; the custom marshaler wraps that as a managed IEnumerator, and
        /// the restricted flag keeps it out of browsers while late-bound enumeration still finds
        /// it.
        /// </summary>
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalTypeRef=typeof(System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler))]
        new System.Collections.IEnumerator GetEnumerator();
        
        /// <summary>
        /// Obtain an item in the collection.
        /// </summary>
        [DispId(0)]
        object this[[In()] [MarshalAs(UnmanagedType.BStr)] string Index]
        {
            
            // Indexed by name as a BStr; DispId 0 makes this the default member, so late-bound
            // callers that write Vars("x") reach this same accessor.
            [DispId(0)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            // The setter accepts any VARIANT; changing a value during a GET or PUT handler is what
            // redirects the file path once the handler returns.
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            [DispId(0)]
            set;
        }
    }
    
    
    /// <summary>
    /// \brief The Ftp client file transfer response interface.
    /// 
    /// The response Interface is used when the Secure FTP Server responds to events.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("93C9CC03-D926-4585-816C-DB4A165C3055")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface IResponse
    {
        /// <summary>
        /// \brief Cancel the event.
        /// 
        /// Calling this when responding to an event will cause the component to abort any further processing
        /// of the event and behave as if the file transfer had not been handled (and an error response sent,
        /// although the user need not send this - it will be have been sent already).
        /// 
        /// This method is applicable to the following events: GET PUT DELE MKD RENAME SITE 
        /// </summary>
        [DispId(5)]
        void Cancel();
        /// <summary>Reply code sent for the event; 400 or more refuses the request.</summary>
        [DispId(1)]
        int Status { [DispId(1)] get; [DispId(1)] set; }
        /// <summary>Reply text sent with Status.</summary>
        [DispId(2)]
        string StatusText { [DispId(2)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(2)] [param: MarshalAs(UnmanagedType.BStr)] set; }
    }
    
    /// <summary>
    /// \brief The interface of the Secure FTP Server Component.
    /// 
    /// This interface provides access to the secure ftp functionality.
    /// 
    /// The interface is used to obtains methods and properties of the Secure FTP Server
    /// component. Variants include the components coClassId, DefaultInterface GUID, EventInterface
    /// GUID, TypelibId and the constructors.
    /// </summary>
    [ComImport()]
    [Guid("BE7109DA-8B33-48CA-85FE-046D062E33F4")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface ISecureFtpServer
    {
        
        /// <summary>
        /// Show the "About" property sheet dialog for this object.
        /// </summary>
        [DispId(-552)]
        void About();
        
        /// <summary>
        /// Start the FTP Server.
        /// 
        /// This method opens a FTP server on the local machine and prepares to accept connections.
        /// </summary>
        [DispId(13)]
        void Start([In()][MarshalAs(UnmanagedType.BStr)] string RootDirectory, [In()][Optional()][DefaultParameterValue(21)] int LocalPort, [In()][Optional()][MarshalAs(UnmanagedType.BStr)] string LocalAddress, [In()][Optional()] int Backlog);
        
        /// <summary>
        /// Pause the FTP server.
        /// 
        /// This method suspends all FTP services temporarily.
        /// </summary>
        [DispId(14)]
        void Pause();
        
        /// <summary>
        /// Stop the FTP Server.
        /// 
        /// This method closes the FTP server and any active connections.
        /// </summary>
        [DispId(15)]
        void Stop();
    }
    
    /// <summary>
    /// \brief Ftp client reliable socket interface.
    /// 
    /// This interface defines the signature of the ftp client reliable socket.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("AB11D9E1-CE9A-11D3-912D-00105A17B608")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface ISecureTcp
    {
        /// <summary>
        /// Reserved. Application reference defined by the user.
        /// </summary>
        [DispId(1)]
        object Ref
        {
            // Ref travels as a VARIANT and the component only stores it, so any
            // automation-compatible value round-trips.
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            // Non-browsable setters stay callable; the flag only hides them from designers and
            // object browsers.
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            [DispId(1)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            set;
        }
        
        /// <summary>
        /// Allows binding to used ports. Used when acting as server.
        /// 
        /// Setting this property to true will allow the component to bind to a port which is in use. Missuse
        /// of this property will allow multiple components to bind to the same port.
        /// </summary>
        [DispId(2)]
        bool ReuseAddress
        {
            // True lets another socket bind the same port, so two servers may both appear to
            // listen on it.
            [DispId(2)]
            get;
            // Set this before Start or Connect, since it acts when the socket binds.
            [param: In()]
            [DispId(2)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            set;
        }
        
        /// <summary>
        /// Turns Nagle algorithm on or off.
        /// </summary>
        [DispId(3)]
        bool NoDelay
        {
            // True disables Nagle, so small writes go out at once rather than being coalesced.
            [DispId(3)]
            get;
            // The order of the attributes on an accessor does not matter to the interop layer.
            [DispId(3)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Keeps a probe message active on the link to prevent idle disconnections.
        /// 
        /// KeepAlive forces TCP/IP to check the link state periodically. Idle line termination mechanisms
        /// should not abort connections if a link state probe is successful.
        /// </summary>
        [DispId(4)]
        bool KeepAlive
        {
            // Probes detect dead peers on idle links; they do not keep the line busy with data.
            [DispId(4)]
            get;
            [DispId(4)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Generic timeout property.
        /// 
        /// The generic time-out value is used when performing Send and Receive calls.
        /// Should a connection or operation fail to complete in the specified time,
        /// a time-out event is propagated to the application.
        /// </summary>
        [DispId(5)]
        int Timeout
        {
            // Governs Send and Receive; when it expires a time-out event is raised rather than an
            // exception thrown from here.
            [DispId(5)]
            get;
            [param: In()]
            [DispId(5)]
            set;
        }
        /// <summary>
        /// Size in bytes of the TCP/IP receive buffer. Defaults to system defined value.
        /// </summary>
        [DispId(6)]
        int ReceiveBufferSize
        {
            // Buffer sizes are in bytes; when left unset the system default applies.
            [DispId(6)]
            get;
            [DispId(6)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// TCP/IP send buffer size in bytes.
        /// </summary>
        [DispId(7)]
        int SendBufferSize
        {
            // A send buffer that is too small for the data makes Send report blocking through
            // Blocked.
            [DispId(7)]
            get;
            [DispId(7)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Exports the underlying socket descriptor number.
        /// 
        /// This allows the user to apply low level socket manipulation, binding and querying.
        /// </summary>
        [DispId(8)]
        int Socket
        {
            // This is the raw descriptor; changing it behind the component's back changes which
            // socket every later call uses.
            [DispId(8)]
            get;
            [DispId(8)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Certificate object containing a valid X509, PEM or DER certificate.
        /// 
        /// This object is returned by the SecureServerCertificate event when using Attribute as the Source.
        /// 
        /// Is used when acting as a Secure Ftp Server.  Takes presence over individual properties should
        /// Attribute and Source property not in agreement.
        /// </summary>
        [DispId(26)]
        Certificate Certificate
        {
            // Marshalled as an interface pointer; it outranks the individual Attribute and Source
            // properties when the two disagree.
            [DispId(26)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            // Assign this before Start so the server can present it during the handshake.
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            [DispId(26)]
            set;
        }
        
        /// <summary>
        /// Client side authentication. When acting as the SecureSender, this property defines whether to request from the Secure Ftp Server a member certificate.
        /// </summary>
        [DispId(27)]
        bool ClientAuthentication
        {
            // True requests a certificate from the peer; read RemoteCertificate only after that
            // exchange.
            [DispId(27)]
            get;
            [param: In()]
            [DispId(27)]
            set;
        }
        
        /// <summary>
        /// Security protocol used to secure communications on the Secure Sockets connection.
        /// 
        /// ProtocolSSLV2 - Low protocol (40 bit). ProtocolSSLV3 - High protocol (128bit). ProtocolTLSv1_0 - Negotiated
        /// high protocol (128 bit). Equivalent to SSLV3.  ProtocolTLSv1_1 - Negotiated high protocol (128 bit).  ProtocolTLSv1_2  - Negotiated
        /// high protocol (128 bit).  ProtocolDefault -Highest available to both client and server (TLS 1.2 upgrades to TLS 1.0 or SSL v3.0
        /// and SSL V3.0 downgrades to SSL 2.0). The default selection is protocolDefault.
        /// </summary>
        [DispId(28)]
        ProtocolConstants Protocol
        {
            // The enum value chooses the handshake version; the default negotiates the highest
            // level both sides support.
            [DispId(28)]
            get;
            [param: In()]
            [DispId(28)]
            set;
        }
        /// <summary>
        /// True if method would block or time-out.
        /// </summary>
        [DispId(9)]
        bool Blocked
        {
            // Poll this after a non-blocking Send or Receive to tell a would-block or time-out
            // result from a real failure.
            [DispId(9)]
            get;
        }
        
        /// <summary>
        /// Gets the remote host address in a numeric format (versus friendly name format).
        /// </summary>
        [DispId(10)]
        string RemoteAddress
        {
            // The address is numeric, so no name lookup is done.
            [DispId(10)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        /// <summary>
        /// Gets the remote port number of the connecting party.
        /// </summary>
        [DispId(11)]
        int RemotePort
        {
            // RemotePort and the other read-only socket facts mean something only once a
            // connection exists.
            [DispId(11)]
            get;
        }
        
        /// <summary>
        /// Gets the local address (interface). Usefull in interogating multi-homed systems respecting
        /// which interface incoming data arrives on.
        /// </summary>
        [DispId(12)]
        string LocalAddress
        {
            // On multi-homed hosts this tells which interface the data came in on.
            [DispId(12)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        /// <summary>
        /// System assigned port number for the socket.
        /// </summary>
        [DispId(13)]
        int LocalPort
        {
            // When port 0 or no port was requested, this holds the port the system assigned.
            [DispId(13)]
            get;
        }
        
        /// <summary>
        /// Count of bytes waiting to be processed in the receive buffer.
        /// </summary>
        [DispId(14)]
        int ReceiveBufferCount
        {
            // Bytes already received but not yet read through Receive or Fill.
            [DispId(14)]
            get;
        }
        
        /// <summary>
        /// Count of bytes waiting to be written in the send buffer.
        /// </summary>
        [DispId(15)]
        int SendBufferCount
        {
            // Bytes queued but not yet written to the network.
            [DispId(15)]
            get;
        }
        
        /// <summary>
        /// Socket state.
        /// </summary>
        [DispId(16)]
        StateConstants State
        {
            // Check State before Send or Receive, because these calls depend on the connection
            // being open.
            [DispId(16)]
            get;
        }
        
        /// <summary>
        /// A connection to a server.
        /// </summary>
        [DispId(17)]
        void Connect([In()][MarshalAs(UnmanagedType.BStr)] string RemoteName, [Optional()][DefaultParameterValue(443)] int RemotePort, [Optional()][MarshalAs(UnmanagedType.BStr)] string LocalName, [Optional()] int LocalPort);
        
        /// <summary>
        /// Sends the contents of the buffer.
        /// </summary>
        [DispId(18)]
        int Send([MarshalAs(UnmanagedType.Struct)] ref object Data, [Optional()] int LimitCount, [Optional()] bool Urgent);
        
        /// <summary>
        /// Receives a block of data. Receive may be called synchronous...
        /// </summary>
        [DispId(19)]
        int Receive([In()][Out()][MarshalAs(UnmanagedType.Struct)] ref object Data);
        
        /// <summary>
        /// Receives all the bytes in the system buffer.
        /// </summary>
        [DispId(20)]
        int Fill([In()][Out()][MarshalAs(UnmanagedType.Struct)] ref object Data);
        
        /// <summary>
        /// Finds a sub-sequence of bytes in the receive buffer.
        /// 
        /// This method can be used to find a specific sub-string in the internal receive buffer. When the
        /// optional Token is specified, a consecutive search is done. This allows multiple calls to this method
        /// to find overlapping occurrences of the search string.
        /// </summary>
        [DispId(21)]
        int Search([In()][Out()][MarshalAs(UnmanagedType.Struct)] ref object Data, [MarshalAs(UnmanagedType.Struct)] ref object Token);
        /// <summary>
        /// Closes the connection.
        /// </summary>
        [DispId(22)]
        void Close();
        
        /// <summary>
        /// Force the termination of any active connections.
        /// </summary>
        [DispId(23)]
        void Abort();
        
        /// <summary>
        /// This method sets trace options for the diagnotic log.
        /// </summary>
        [DispId(24)]
        void Trace([In()][Out()][Optional()][MarshalAs(UnmanagedType.Struct)] ref object Result, [Optional()] bool Send, [Optional()] bool Receive, [Optional()][MarshalAs(UnmanagedType.BStr)] string SendPrompt, [Optional()][MarshalAs(UnmanagedType.BStr)] string ReceivePrompt);
        /// <summary>
        /// Show the "About" property sheet dialog for this object.
        /// </summary>
        [DispId(-552)]
        void About();
        
        /// <summary>
        /// Gets the properties of the remote public certificate for clients using Secure Ftp Server.
        /// 
        /// Will return invalid results if client does not have a certificate.
        /// 
        /// Supported on AUTHSSL connections only.
        /// </summary>
        [DispId(29)]
        Certificate RemoteCertificate
        {
            // For a client that sent no certificate, the returned object holds invalid data, not
            // null.
            [DispId(29)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// When acting as a server, this property specifies the security settings.
        /// 
        /// SecurityClient - Allows Secure Ftp Server clients to establish a connection with server (common when server does
        /// not require client certificates).  SecurityClientServer - Allows Secure Ftp Server clients to establish a
        /// connection with server. The server does sends its Secure Ftp Server certificate to client, if client certificate
        /// option set, its client certificate as well (optionally verifies the remote certificate).
        /// </summary>
        [DispId(30)]
        SecurityConstants Security
        {
            // Security chooses whether the server alone or both sides exchange certificates.
            [DispId(30)]
            get;
            [DispId(30)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// The kind of proxy to use when using SecureConnect.
        /// 
        /// ProxyNone - No proxy defined (default). ProxyTypeAuto - Automatic proxy discovery via web proxy autodetect protocol.
        /// ProxyTypeManual - Explicit proxy server.  ProxyTypePAC - Ecplicit proxy configuration script URL.  ProxyTypeSocks -
        /// Socks (IP forwarding) proxy.
        /// </summary>
        [DispId(31)]
        ProxyTypeConstants ProxyType
        {
            // Proxy settings apply only to outgoing secure connects, not to the listening server.
            [DispId(31)]
            get;
            [DispId(31)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// The URL of the explicit proxy or an automatic discovery script.
        /// </summary>
        [DispId(32)]
        string ProxyHost
        {
            // Holds a host for a manual proxy or a script URL for PAC, according to ProxyType.
            [DispId(32)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [DispId(32)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            set;
        }
        
        /// <summary>
        /// The authenticating user name for the proxy server.
        /// </summary>
        [DispId(33)]
        string ProxyUsername
        {
            // The username is sent to the proxy when it challenges for authentication.
            [DispId(33)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [DispId(33)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            set;
        }
        
        /// <summary>
        /// The authenticating password for the proxy server.
        /// </summary>
        [DispId(34)]
        string ProxyPassword
        {
            // The password is kept in a managed string, so its copy stays in memory until
            // collected.
            [DispId(34)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [DispId(34)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            set;
        }
        
        /// <summary>
        /// The port on the proxy server to the peer.
        /// </summary>
        [DispId(35)]
        int ProxyPort
        {
            // ProxyPort is read together with ProxyHost, so set both for a manual proxy.
            [DispId(35)]
            get;
            [param: In()]
            [DispId(35)]
            [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
            set;
        }
        
        /// <summary>
        /// Clears internal certificate state for the Secure FTP Server if any state is present.
        /// 
        /// This method will clear internal certificate state for the Secure FTP Server.  
        /// </summary>
        [DispId(36)]
        void ClearCertificate();
        
        /// <summary>
        /// This method sets trace options for the diagnostic log.
        /// </summary>
        [DispId(37)]
        void RawTrace([In()][Out()][Optional()][MarshalAs(UnmanagedType.Struct)] ref object Result, [Optional()] bool Send, [Optional()] bool Receive, [Optional()][MarshalAs(UnmanagedType.BStr)] string SendPrompt, [Optional()][MarshalAs(UnmanagedType.BStr)] string ReceivePrompt, [Optional()] bool DisplayIP, [Optional()] bool DisplayTime);
        
        /// <summary>
        /// Client mode. This property will attempt to force all Secure Ftp Server connections to operate as a client, not a server.
        /// </summary>
        [DispId(38)]
        bool Client
        {
            // True forces the client role in the TLS handshake even on accepted connections.
            [DispId(38)]
            get;
            [param: In()]
            [DispId(38)]
            set;
        }
        
        /// <summary>
        /// Whether the shutdown handshake should be used at close time.
        /// 
        /// True uses shutdown handshake.
        /// </summary>
        [DispId(39)]
        bool UseSslShutdown
        {
            // True sends a close_notify before the socket closes; some peers wait for it.
            [DispId(39)]
            get;
            [param: In()]
            [DispId(39)]
            set;
        }
        
        /// <summary>
        /// Private key associated with the client thumbprint.
        /// 
        /// Only used when ClientAuthentication is true.
        /// </summary>
        [DispId(40)]
        object Credentials
        {
            // Hidden from type browsers, yet still callable through the dual interface.
            [DispId(40)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            // Marshalled as a VARIANT, so the credential may be any automation type the component
            // accepts; it only takes effect when ClientAuthentication is true.
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            [DispId(40)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            set;
        }
        
        /// <summary>
        /// Session Name for SSL sessions or the control connection session name for FTP sessions.
        /// 
        /// This property can be used to combine SSL connections sessions, IE4.01 and above, to send and receive cookie.
        /// </summary>
        [DispId(41)]
        string SessionName
        {
            // Connections that share a session name can resume a TLS session and skip a full
            // handshake.
            [DispId(41)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [DispId(41)]
            set;
        }

        /// <summary>
        /// Write-only and hidden: no getter is declared, so managed code cannot read the flag back,
        /// and it stays out of object browsers.
        /// </summary>
        [DispId(42)]
        bool IsSecureFtpDataConnection
        {
            // The attributes repeat DispId 42 on the accessor because IDispatch calls resolve
            // through the accessor's own id, not the property's.
            [DispId(42)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            [param: In]
            set;
        }
    }
}
#pragma warning restore CS1591
