#pragma warning disable 1591

namespace DorbeVan
{
    /// <summary>
    /// Constructing FtpClass with new creates the COM object registered under this GUID, because of
    /// ComImport. The TypeLibType flags mark the coclass as creatable and licensed.
    /// ClassInterfaceType.None exposes no class interface of its own, so COM clients reach the
    /// members through the implemented interfaces. ComSourceInterfaces names _IFtpEvents as the
    /// outgoing event interface; its string is a null-separated list ending in a double null. The
    /// _IFtpEvents_Event base lets managed handlers subscribe to those events.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("39FDA070-61BA-11D2-AD84-00105A17B608")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FLicensed)))]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("DorbeVan._IFtpEvents\0\0")]
    public class FtpClass : IFtp, Ftp, _IFtpEvents_Event
    {

        /// <summary>
        /// The extern InternalCall members have no managed body, and the runtime routes each call
        /// to the COM object. DispId -552 is the standard COM About-box dispatch id, so containers
        /// that show an About dialog find this method by that number and not by its name.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        public virtual extern void About();

        /// <summary>
        /// Abort and AbortCommand are separate calls with their own DispIds, 20 and 21. Late-bound
        /// callers pick between them only by those numbers.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        public virtual extern void Abort();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        public virtual extern void AbortCommand();

        /// <summary>
        /// The method takes no arguments. The server decides what "up" means for its current remote
        /// directory.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        public virtual extern void ChangeDirectoryUp();

        /// <summary>
        /// FtpCommand goes to the server as a BSTR. Result is a VARIANT passed by reference, so
        /// whatever the server stores in it replaces the caller's variable after the call. The
        /// caller should read it only after the call returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        public virtual extern void Command([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FtpCommand, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Result);

        /// <summary>
        /// Every parameter here is optional. Result is marked both In and Out, so a value the
        /// caller passes in reaches the server and the server's value comes back in the same
        /// variable. The two bools and two BSTR prompts shape what is traced.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(47)]
        public virtual extern void Trace([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Result, [System.Runtime.InteropServices.OptionalAttribute()] bool Send, [System.Runtime.InteropServices.OptionalAttribute()] bool Receive, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string SendPrompt, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ReceivePrompt);

        /// <summary>
        /// RawTrace matches Trace and adds DisplayIP and DisplayTime at the end. FHidden keeps it
        /// out of type-library browsers while it stays callable, and DispId 119 is how late-bound
        /// callers reach it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.InteropServices.DispIdAttribute(119)]
        public virtual extern void RawTrace([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Result, [System.Runtime.InteropServices.OptionalAttribute()] bool Send, [System.Runtime.InteropServices.OptionalAttribute()] bool Receive, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string SendPrompt, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ReceivePrompt, [System.Runtime.InteropServices.OptionalAttribute()] bool DisplayIP, [System.Runtime.InteropServices.OptionalAttribute()] bool DisplayTime);

        /// <summary>
        /// Delete, MakeDirectory, RemoveDirectory and StructureMount each pass one required BSTR
        /// PathName and return nothing. Any failure can only come back as a COM error, which the
        /// runtime raises as an exception.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        public virtual extern void Delete([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string PathName);

        /// <summary>
        /// Result comes before the optional Command and has no Optional attribute, so the caller
        /// must always supply a variable for the server to fill.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(27)]
        public virtual extern void Help([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Result, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Command);

        /// <summary>
        /// List and NameList each take one optional BSTR PathName and return nothing through their
        /// parameters. Any listing output therefore comes from the server by another route, such as
        /// events or other members.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        public virtual extern void List([System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string PathName);

        /// <summary>
        /// All five Login parameters are optional, including the int RemotePort. This allows a call
        /// with any subset of them, and the server supplies its own handling for the ones left out.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(29)]
        public virtual extern void Login([System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string RemoteName, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string User, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Password, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Account, [System.Runtime.InteropServices.OptionalAttribute()] int RemotePort);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(30)]
        public virtual extern void Logout();

        /// <summary>
        /// Each path-taking method here is void. A caller can tell success only by the absence of
        /// an exception raised from a failing COM result.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(31)]
        public virtual extern void MakeDirectory([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string PathName);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        public virtual extern void NameList([System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string PathName);

        /// <summary>
        /// NoOperation takes no arguments and returns nothing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(33)]
        public virtual extern void NoOperation();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(36)]
        public virtual extern void RemoveDirectory([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string PathName);

        /// <summary>
        /// Both names are required BSTRs and are passed in the order from, then to. Swapping the
        /// arguments would swap the direction of the rename.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(37)]
        public virtual extern void Rename([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FromFileName, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ToFileName);

        /// <summary>
        /// RemoteFileName is required. Result is an in/out VARIANT that the server can fill with
        /// what it fetched. Marker and MarkerHigh travel as two separate 32-bit ints, and both are
        /// optional.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(38)]
        public virtual extern void Retrieve([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string RemoteFileName, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Result, [System.Runtime.InteropServices.OptionalAttribute()] int Marker, [System.Runtime.InteropServices.OptionalAttribute()] int MarkerHigh);

        /// <summary>
        /// Modifier is a required BSTR. Unlike Retrieve's Result, this Result is not optional, so a
        /// variable must always be passed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(39)]
        public virtual extern void Site([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Modifier, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Result);

        /// <summary>
        /// The required in/out Result comes first and the optional PathName follows. This order
        /// differs from Help and Retrieve, so positional callers must follow this signature
        /// exactly.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(40)]
        public virtual extern void Status([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Result, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string PathName);

        /// <summary>
        /// Data is passed by value as a VARIANT, so the server receives it but cannot replace the
        /// caller's variable. The Marker pair works as it does for Retrieve.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(41)]
        public virtual extern void Store([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string RemoteFileName, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Data, [System.Runtime.InteropServices.OptionalAttribute()] int Marker, [System.Runtime.InteropServices.OptionalAttribute()] int MarkerHigh);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(42)]
        public virtual extern void StructureMount([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string PathName);

        /// <summary>
        /// Get has the same shape as Retrieve, taking a Url in place of a remote file name. It has
        /// its own DispId, 43.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(43)]
        public virtual extern void Get([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Url, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Result, [System.Runtime.InteropServices.OptionalAttribute()] int Marker, [System.Runtime.InteropServices.OptionalAttribute()] int MarkerHigh);

        /// <summary>
        /// Put has the same shape as Store, taking a Url and a by-value Source VARIANT. Its DispId,
        /// 60, sits outside the 20 to 47 range used by most other members.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(60)]
        public virtual extern void Put([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Url, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Source, [System.Runtime.InteropServices.OptionalAttribute()] int Marker, [System.Runtime.InteropServices.OptionalAttribute()] int MarkerHigh);

        /// <summary>
        /// Source and Destination default to an empty string when omitted. FilesTransferred and
        /// FileErrors are by-value VARIANTs rather than ref, so nothing the server assigns to them
        /// is written back into the caller's variables.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(61)]
        public virtual extern void MGet([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Source, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Destination, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object FilesTransferred, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object FileErrors);

        /// <summary>
        /// MPut mirrors MGet parameter for parameter, including the empty-string defaults. It
        /// differs only in its DispId and the operation the server performs.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(62)]
        public virtual extern void MPut([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Source, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Destination, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object FilesTransferred, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object FileErrors);

        /// <summary>
        /// ClearCertificate takes no arguments and returns nothing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(116)]
        public virtual extern void ClearCertificate();
    }

    /// <summary>
    /// The GUID ties the enum to its type-library definition. The values cross COM as plain
    /// integers, so renumbering a member would make the server read a different constant.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("751E7D42-C4F5-11D2-AD9C-00105A17B608")]
    public enum FtpFormatConstants
    {
        /// <summary>
        /// Value 0 is also what an uninitialised FtpFormatConstants field holds, so it acts as the
        /// default.
        /// </summary>
        formatUnix = 0,
        formatDos = 1,
        /// <summary>
        /// Only the values 0, 1 and 2 are named. Any other int cast to this enum still compiles and
        /// is passed to the server unchanged.
        /// </summary>
        formatOther = 2
    }

    [System.Runtime.InteropServices.GuidAttribute("07BD29B0-B51B-4348-958F-681C61DAC45F")]
    public enum FtpProxyTypeConstants
    {
        /// <summary>
        /// Value 0 is the default of the enum, so a field of this type left unset means
        /// ftpProxyNone.
        /// </summary>
        ftpProxyNone = 0,
        ftpProxySocks4 = 1,
        /// <summary>
        /// The SOCKS members hold 1 and 2 and the remaining proxy kinds run from 3 to 7. The
        /// numbers are contiguous and must keep matching the server.
        /// </summary>
        ftpProxySocks5 = 2,
        ftpProxySiteHost = 3,
        ftpProxyUserLogin = 4,
        ftpProxyUserNoLogin = 5,
        ftpProxyOpen = 6,
        /// <summary>
        /// The highest named value is 7. Code that range-checks this enum should use that bound.
        /// </summary>
        ftpProxyPipe = 7
    }

    /// <summary>
    /// The interface is dual, so it can be called through its vtable or through IDispatch. FHidden
    /// keeps it out of type-library browsers. In a ComImport interface the order of declared
    /// members fixes the vtable slots, so reordering or inserting members would send calls to the
    /// wrong server method. DefaultMember("Item") makes Item the default member for callers that
    /// use default-member indexing.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)))]
    [System.Runtime.InteropServices.GuidAttribute("93D50101-C927-11D3-912C-00105A17B608")]
    [System.Reflection.DefaultMemberAttribute("Item")]
    public interface ICertificates : System.Collections.IEnumerable
    {
        /// <summary>
        /// Count has DispId 1 on the property and on its getter, so late-bound reads and vtable
        /// calls reach the same value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        int Count {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            get;
        }

        /// <summary>
        /// DispId -4 is the standard COM enumerator id. The custom marshaler turns the server's
        /// IEnumVARIANT into a managed IEnumerator, which lets foreach walk the collection. The new
        /// modifier hides IEnumerable.GetEnumerator so that this marshalled version is the one
        /// used.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();

        /// <summary>
        /// DispId 0 is the standard COM default-value id, matching DefaultMember("Item"). The
        /// returned Certificate is marshalled as an interface pointer to the server's object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Certificate Item(int Index);
    }

    /// <summary>
    /// This dual interface is not hidden, unlike ICertificates. Its vtable follows the declaration
    /// order below, while late-bound calls use the DispIds, which skip 6.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)))]
    [System.Runtime.InteropServices.GuidAttribute("93D50103-C927-11D3-912C-00105A17B608")]
    public interface ICertificateStore
    {
        /// <summary>
        /// Refresh takes no arguments and returns nothing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void Refresh();

        /// <summary>
        /// All four arguments are required. Name, IssuedBy and SerialNumber go as BSTRs and
        /// Location as a StoreLocationConstants integer. The result is a Certificate interface
        /// pointer returned by the server.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Certificate Find([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, StoreLocationConstants Location, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string IssuedBy, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string SerialNumber);

        /// <summary>
        /// Name and Usage are required. CACertificate, Lifetime, UseSignatureKey and Provider are
        /// optional. The new Certificate comes back as an interface pointer.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Certificate CreateCert([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, KeyUsageConstants Usage, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] Certificate CACertificate, [System.Runtime.InteropServices.OptionalAttribute()] int Lifetime, [System.Runtime.InteropServices.OptionalAttribute()] bool UseSignatureKey, [System.Runtime.InteropServices.OptionalAttribute()] ProviderConstants Provider);

        /// <summary>
        /// The certificate to delete is passed as the same Certificate interface that Find and
        /// CreateCert return. The server therefore identifies it by that object and not by a name.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void DeleteCert([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] Certificate Cert);

        /// <summary>
        /// CertFileName is required and Password is optional.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        void Load([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string CertFileName, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Password);
    }

    /// <summary>
    /// This dual string collection is enumerable like ICertificates but has no Count or Item in
    /// this declaration. The members are declared in the order Find, Clear, Remove, Add,
    /// GetEnumerator while their DispIds are 4, 6, 5, 7 and -4. The vtable slots follow declaration
    /// order and late-bound calls follow the DispIds, so both must stay as they are.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)))]
    [System.Runtime.InteropServices.GuidAttribute("E9D55101-9683-11D2-BA68-0040053687FE")]
    public interface IDartStrings : System.Collections.IEnumerable
    {
        /// <summary>
        /// SubString is required. StartAfter is an optional in/out VARIANT, so its value goes to
        /// the server and may be replaced when the call returns. The match comes back as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Find([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string SubString, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object StartAfter);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        void Clear();

        /// <summary>
        /// Index is passed as a ref VARIANT, so it can carry whatever type the server accepts. The
        /// removed string is returned as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Remove([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);

        /// <summary>
        /// Item is required and Index is an optional int. Index is the only positional argument Add
        /// takes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        void Add([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Item, [System.Runtime.InteropServices.OptionalAttribute()] int Index);

        /// <summary>
        /// This matches the ICertificates enumerator: DispId -4 with the
        /// IEnumVARIANT-to-IEnumerator marshaler, and new to hide the inherited GetEnumerator. The
        /// items come back through the enumerator as objects.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }
}
#pragma warning restore 1591
