/*
 * Declares managed interop definitions for a set of COM components: enumerations of numeric codes
 * and options, dual interfaces, and coclasses whose extern methods have no managed body. The
 * runtime forwards each call to the registered COM object named by the class's Guid attribute.
 * Creating a coclass such as DartStreamClass with new asks COM for that object, and each call then
 * goes through the runtime callable wrapper, which converts string to BSTR, object to VARIANT and
 * interface arguments to COM interface pointers. Each coclass repeats the dispatch IDs and member
 * order of the interface it implements, so vtable-bound and IDispatch-bound callers reach the same
 * member.
 */
namespace RalreTia {
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Values sit in separate numeric clusters with gaps (10013–11004, 11100–11103, 12001–12101,
    /// 14001), so an int cast to this type may have no name: (ErrorConstants)10014 prints "10014".
    /// Check with Enum.IsDefined before relying on a name. ptOk is the only member equal to zero.
    /// </summary>
    [GuidAttribute("A5F739A1-0DD6-11D2-AAAC-0020AFFAEFB4")]
    public enum ErrorConstants {
        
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
        
        /// <summary>
        /// ptError through ptAbort are the only members in the 11100–11103 cluster, so a range test
        /// on 11100..11103 matches exactly these four.
        /// </summary>
        ptError = 11100,
        
        ptProtocol = 11101,
        
        ptFile = 11102,
        
        ptAbort = 11103,
        
        /// <summary>
        /// The four parameter codes are consecutive, 12001 to 12004, followed by 12005; the
        /// numbering then jumps to 12009, so arithmetic on a parameter position only stays inside
        /// named values for positions 1 to 4.
        /// </summary>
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
        
        /// <summary>
        /// Names containing Socks are spread over 12024, 12031–12039 and 12091–12093, so one range
        /// test such as 12031..12039 misses 12024 and the 1209x group.
        /// </summary>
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
        /// zipError stands alone at 14001, well away from the other clusters, and is the only
        /// member whose name lacks the pt prefix.
        /// </summary>
        zipError = 14001,
    }
    
    /// <summary>
    /// Values run 0 to 3 in sequence and are not bit flags, so they are alternatives, not to be
    /// combined with |. default(FileModeConstants) is createAlways.
    /// </summary>
    [GuidAttribute("2C9B7380-AE63-11D3-911C-00105A17B608")]
    public enum FileModeConstants {
        
        createAlways = 0,
        
        createExisting = 1,
        
        createUnique = 2,
        
        createOpen = 3,
    }
    
    /// <summary>
    /// No InterfaceTypeAttribute is given, so the runtime treats this ComImport interface as dual:
    /// calls bind through the vtable in declaration order, while late-bound callers use the
    /// DispIds. Reordering or inserting members would send vtable calls to the wrong slot.
    /// </summary>
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [GuidAttribute("0C1F87AD-AE62-11D3-911C-00105A17B608")]
    public interface IDartStream {
        
        /// <summary>
        /// Buffer travels as a VARIANT in both directions because it is ref without [In], so the
        /// component can replace the object the caller's variable holds. Count is marked optional
        /// in the type library.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(8)]
        int Read(
            [MarshalAsAttribute(UnmanagedType.Struct)] 
            ref object Buffer, 
            [InAttribute()] 
            [OptionalAttribute()] 
            int Count);
        
        /// <summary>
        /// Buffer is [In] only, so any change the component makes to the VARIANT is not copied back
        /// to the caller.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(9)]
        int Write(
            [InAttribute()] 
            [MarshalAsAttribute(UnmanagedType.Struct)] 
            object Buffer, 
            [InAttribute()] 
            [OptionalAttribute()] 
            int Count);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(10)]
        void Clear();
        
        /// <summary>
        /// The returned BSTR is converted to a managed string, and the runtime frees the native
        /// copy.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(11)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string ReadString(
            [InAttribute()] 
            [OptionalAttribute()] 
            int Count);
        
        /// <summary>
        /// The result is a VARIANT unwrapped to object, so its runtime type depends on what the
        /// component puts in it; callers must check the type before casting.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(12)]
        [return: MarshalAsAttribute(UnmanagedType.Struct)]
        object ReadBytes(
            [InAttribute()] 
            [OptionalAttribute()] 
            int Count);
        
        /// <summary>
        /// The hidden members from DispId 97 on take a raw buffer. ref byte passes the address of
        /// one byte, so callers pass ref array[0] with a length no greater than array.Length. An
        /// array element is pinned only for the duration of the call.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(97)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void SyncWrite(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength);
        
        /// <summary>
        /// Besides the raw buffer, the DartStream handle is passed by reference as a COM interface
        /// pointer, so the component can hand back a different object in the caller's variable.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(98)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void AsyncRead(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength, 
            [InAttribute()] 
            [MarshalAsAttribute(UnmanagedType.Interface)] 
            ref DartStream handle);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(99)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void AsyncWrite(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(100)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void MemoryRead(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(101)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void MemoryWrite(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength);
        
        /// <summary>
        /// Wait is the only bool parameter here. As a COM method parameter it marshals as
        /// VARIANT_BOOL by default, and it is marked optional in the type library.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(102)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void CRead(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength, 
            [InAttribute()] 
            [MarshalAsAttribute(UnmanagedType.Interface)] 
            ref DartStream handle, 
            [InAttribute()] 
            [OptionalAttribute()] 
            bool Wait);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(103)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void CWrite(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength);
        
        /// <summary>
        /// The put_ and get_ members are declared as plain methods, not properties, so C# calls
        /// them as methods, for example stream.put_FileNameEx(name).
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(104)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void put_FileNameEx(
            [InAttribute()] 
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string newVal);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(105)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        int get_SizeEx();
        
        /// <summary>
        /// FileName is marshaled as a BSTR. Open, Close and OpenExisting take no other state from
        /// the caller; any file state lives in the COM object.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(109)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void Open(
            [InAttribute()] 
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string FileName);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(110)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void Close();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(111)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void OpenExisting();
        
        /// <summary>
        /// The bool result comes back as VARIANT_BOOL and is converted to a managed bool.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(112)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        bool get_Locked();
    }
    
    /// <summary>
    /// FCanCreate lets new DartStreamClass() create the COM object by this Guid.
    /// ClassInterfaceType.None means no class interface is generated, so COM clients see only
    /// IDartStream and DartStream. Every extern virtual member forwards to the wrapped object.
    /// </summary>
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)]
    [GuidAttribute("0C1F87AE-AE62-11D3-911C-00105A17B608")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    public class DartStreamClass : IDartStream, DartStream {
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(8)]
        public virtual extern int Read(
            [MarshalAsAttribute(UnmanagedType.Struct)] 
            ref object Buffer, 
            [InAttribute()] 
            [OptionalAttribute()] 
            int Count);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(9)]
        public virtual extern int Write(
            [InAttribute()] 
            [MarshalAsAttribute(UnmanagedType.Struct)] 
            object Buffer, 
            [InAttribute()] 
            [OptionalAttribute()] 
            int Count);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(10)]
        public virtual extern void Clear();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(11)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        public virtual extern string ReadString(
            [InAttribute()] 
            [OptionalAttribute()] 
            int Count);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(12)]
        [return: MarshalAsAttribute(UnmanagedType.Struct)]
        public virtual extern object ReadBytes(
            [InAttribute()] 
            [OptionalAttribute()] 
            int Count);
        
        /// <summary>
        /// The attribute order differs from IDartStream's, which has no effect. The DispIds and the
        /// member order match the interface, and both must stay in step with it.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        [DispIdAttribute(97)]
        public virtual extern void SyncWrite(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        [DispIdAttribute(98)]
        public virtual extern void AsyncRead(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength, 
            [InAttribute()] 
            [MarshalAsAttribute(UnmanagedType.Interface)] 
            ref DartStream handle);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        [DispIdAttribute(99)]
        public virtual extern void AsyncWrite(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(100)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        public virtual extern void MemoryRead(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(101)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        public virtual extern void MemoryWrite(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(102)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        public virtual extern void CRead(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength, 
            [InAttribute()] 
            [MarshalAsAttribute(UnmanagedType.Interface)] 
            ref DartStream handle, 
            [InAttribute()] 
            [OptionalAttribute()] 
            bool Wait);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        [DispIdAttribute(103)]
        public virtual extern void CWrite(
            [InAttribute()] 
            ref byte pcbuffer, 
            [InAttribute()] 
            int lbufferlength);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        [DispIdAttribute(104)]
        public virtual extern void put_FileNameEx(
            [InAttribute()] 
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string newVal);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(105)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        public virtual extern int get_SizeEx();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        [DispIdAttribute(109)]
        public virtual extern void Open(
            [InAttribute()] 
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string FileName);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(110)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        public virtual extern void Close();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        [DispIdAttribute(111)]
        public virtual extern void OpenExisting();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        [DispIdAttribute(112)]
        public virtual extern bool get_Locked();
    }
    
    /// <summary>
    /// Base values 1, 2, 4, 8 and 16 are distinct bits, and the later names are sums:
    /// atImplicitNormal 3 = 1|2, atExplicitNormal 5 = 1|4, atFirewallReady 9 = 1|8, atImplicitLogin
    /// 33 = 32|1, where 32 has no name. The enum has no [Flags], so (AuthenticationTypeConstants)6
    /// prints "6" rather than a list of names.
    /// </summary>
    [GuidAttribute("790C4482-66E2-11D3-90F0-10105A17B608")]
    public enum AuthenticationTypeConstants {
        
        /// <summary>
        /// atNone and Normal share the value 0, so ToString or Enum.GetName on zero may return
        /// either name; compare values, not names.
        /// </summary>
        atNone = 0,
        
        atSecureData = 1,
        
        atImplicitControl = 2,
        
        atExplicitControl = 4,
        
        atHashLogin = 8,
        
        atExplicitAutoControl = 16,
        
        /// <summary>
        /// Combined members share bits with the single-bit ones, so test with a mask, for example
        /// (value &amp; atSecureData) != 0, which is true for 3, 5, 9 and 33. An equality test
        /// against one base value would miss every combination.
        /// </summary>
        atImplicitNormal = 3,
        
        atExplicitNormal = 5,
        
        atFirewallReady = 9,
        
        atImplicitLogin = 33,
        
        /// <summary>
        /// Plain user name and password login, with no security required (same value as atNone).
        /// </summary>
        Normal = 0,
    }
    
    /// <summary>
    /// Implementing IEnumerable through the DispId -4 member lets foreach walk the collection. The
    /// IEnumVARIANT returned by the component is wrapped as an IEnumerator by
    /// EnumeratorToEnumVariantMarshaler, so each item arrives as an object.
    /// </summary>
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [GuidAttribute("E9D55102-9683-11D2-BA68-0040053687FE")]
    public class DartStringsClass : IDartStrings, DartStrings, IEnumerable {
        
        /// <summary>
        /// DispId -4 is the standard new-enumerator ID that COM clients query for enumeration.
        /// FRestricted keeps the member out of macro-language views of the type library.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FRestricted)]
        [DispIdAttribute(-4)]
        [return: MarshalAsAttribute(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        
        /// <summary>
        /// SubString goes as a BSTR. StartAfter is a VARIANT passed by reference and marked
        /// optional, so the component can write a value back into the caller's variable.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(4)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        public virtual extern string Find(
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string SubString, 
            [OptionalAttribute()] 
            [MarshalAsAttribute(UnmanagedType.Struct)] 
            ref object StartAfter);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(6)]
        public virtual extern void Clear();
        
        /// <summary>
        /// Index is a VARIANT passed by reference, so its managed type is decided by the caller,
        /// and the component can write back to it. The result comes back as a BSTR.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(5)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        public virtual extern string Remove(
            [MarshalAsAttribute(UnmanagedType.Struct)] 
            ref object Index);
        
        /// <summary>
        /// Item goes as a BSTR. Index is a plain int marked optional in the type library.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(7)]
        public virtual extern void Add(
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string Item, 
            [OptionalAttribute()] 
            int Index);
    }
    
    /// <summary>
    /// Members are declared as Find(4), Clear(6), Remove(5), Add(7), which is not DispId order.
    /// Vtable calls follow declaration order and dispatch calls follow the DispIds, so both must be
    /// kept exactly as they are and mirrored in DartStringsClass.
    /// </summary>
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [GuidAttribute("E9D55101-9683-11D2-BA68-0040053687FE")]
    public interface IDartStrings : IEnumerable {
        
        /// <summary>
        /// new hides IEnumerable.GetEnumerator so that this interface's own slot carries the DispId
        /// and the custom marshaler.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FRestricted)]
        [DispIdAttribute(-4)]
        [return: MarshalAsAttribute(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(4)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string Find(
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string SubString, 
            [OptionalAttribute()] 
            [MarshalAsAttribute(UnmanagedType.Struct)] 
            ref object StartAfter);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(6)]
        void Clear();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(5)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string Remove(
            [MarshalAsAttribute(UnmanagedType.Struct)] 
            ref object Index);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(7)]
        void Add(
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string Item, 
            [OptionalAttribute()] 
            int Index);
    }

    /// <summary>
    /// A hidden dual interface. DefaultMember names Item, whose DispId 0 is the standard
    /// default-value ID, so late-bound callers can index the object without naming the member.
    /// </summary>
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden)]
    [DefaultMemberAttribute("Item")]
    [GuidAttribute("93D50101-C927-11D3-912C-00105A17B608")]
    public interface ICertificates : IEnumerable {
        
        /// <summary>
        /// Count exposes only a getter, so the collection size cannot be set through this
        /// interface.
        /// </summary>
        [DispIdAttribute(1)]
        int Count {
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            [DispIdAttribute(1)]
            get;
        }
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FRestricted)]
        [DispIdAttribute(-4)]
        [return: MarshalAsAttribute(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        
        /// <summary>
        /// Each call returns a Certificate interface pointer wrapped by the runtime. The accepted
        /// range of Index is not declared here, so callers should stay within Count.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(0)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        Certificate Item(int Index);
    }
    
    /// <summary>
    /// FLicensed marks the coclass as licensed in its type library, besides being creatable.
    /// ClassInterfaceType.None exposes only ICertificateStore and CertificateStore to COM clients.
    /// </summary>
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed)]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [GuidAttribute("93D50104-C927-11D3-912C-00105A17B608")]
    public class CertificateStoreClass : ICertificateStore, CertificateStore {
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(4)]
        public virtual extern void Refresh();
        
        /// <summary>
        /// The three strings go as BSTRs and Location as the integer value of its enum. The match
        /// comes back as a Certificate interface pointer.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(5)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        public virtual extern Certificate Find(
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string Name, 
            StoreLocationConstants Location, 
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string IssuedBy, 
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string SerialNumber);
        
        /// <summary>
        /// Name and Usage are required. CACertificate, Lifetime, UseSignatureKey and Provider are
        /// trailing parameters marked optional in the type library.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(7)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        public virtual extern Certificate CreateCert(
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string Name, 
            KeyUsageConstants Usage, 
            [OptionalAttribute()] 
            [MarshalAsAttribute(UnmanagedType.Interface)] 
            Certificate CACertificate, 
            [OptionalAttribute()] 
            int Lifetime, 
            [OptionalAttribute()] 
            bool UseSignatureKey, 
            [OptionalAttribute()] 
            ProviderConstants Provider);
        
        /// <summary>
        /// Cert is passed as a COM interface pointer, so it must be an object obtained from this
        /// component, such as one returned by Find or CreateCert.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(8)]
        public virtual extern void DeleteCert(
            [MarshalAsAttribute(UnmanagedType.Interface)] 
            Certificate Cert);
        
        /// <summary>
        /// CertFileName and the optional Password are both marshaled as BSTRs.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(9)]
        public virtual extern void Load(
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string CertFileName, 
            [OptionalAttribute()] 
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string Password);
    }
    
    /// <summary>
    /// DispIds 4, 5, 7, 8 and 9 and the declaration order here must match CertificateStoreClass,
    /// because vtable calls use the order and late-bound calls use the IDs.
    /// </summary>
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [GuidAttribute("93D50103-C927-11D3-912C-00105A17B608")]
    public interface ICertificateStore {
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(4)]
        void Refresh();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(5)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        Certificate Find(
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string Name, 
            StoreLocationConstants Location, 
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string IssuedBy, 
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string SerialNumber);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(7)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        Certificate CreateCert(
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string Name, 
            KeyUsageConstants Usage, 
            [OptionalAttribute()] 
            [MarshalAsAttribute(UnmanagedType.Interface)] 
            Certificate CACertificate, 
            [OptionalAttribute()] 
            int Lifetime, 
            [OptionalAttribute()] 
            bool UseSignatureKey, 
            [OptionalAttribute()] 
            ProviderConstants Provider);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(8)]
        void DeleteCert(
            [MarshalAsAttribute(UnmanagedType.Interface)] 
            Certificate Cert);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(9)]
        void Load(
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string CertFileName, 
            [OptionalAttribute()] 
            [MarshalAsAttribute(UnmanagedType.BStr)] 
            string Password);
    }
}
