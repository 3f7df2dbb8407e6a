/*
 * Declares the managed side of a COM FTP component. IFtp carries the calls a client makes into it,
 * _IFtpEvents and the matching delegates carry the callbacks it makes back, and IListEntries with
 * ListEntriesClass expose a listing collection. The enums name the numeric codes these members
 * exchange. No member has a managed body: the runtime marshals every call into the component,
 * turning strings into BSTRs and object parameters into VARIANTs. Results come back in one of two
 * ways: through ref object parameters the component can write into, or through the event methods.
 * Several enums give one value more than one name.
 */
namespace DorbeVan
{
    /// <summary>
    /// ComImport with this Guid binds IFtp to the component's interface id, so casting a COM object
    /// to IFtp queries for that id. With no InterfaceType attribute, the runtime treats the
    /// interface as dual and may bind calls by declaration order. Adding, removing or reordering
    /// members can therefore send a call to the wrong slot.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibType((short)4160)]
    [System.Runtime.InteropServices.Guid("39FDA06F-61BA-11D2-AD84-00105A17B608")]
    public interface IFtp
    {
        /// <summary>
        /// DispId -552 is the standard about-box dispatch id, so a container that looks for that id
        /// finds this method.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-552)]
        void About();

        /// <summary>
        /// Takes no arguments and returns nothing, so its effect shows only in later events or in
        /// what other calls report.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(20)]
        void Abort();

        /// <summary>
        /// Has its own dispatch id, next to Abort's; like Abort, it reports nothing through its
        /// signature.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(21)]
        void AbortCommand();

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(23)]
        void ChangeDirectoryUp();

        /// <summary>
        /// FtpCommand crosses as a BSTR. Result is a ref VARIANT, so the component can replace
        /// whatever the caller put in it, and the caller reads it only after the call returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(24)]
        void Command(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string FtpCommand,
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            ref object Result);

        /// <summary>
        /// Every parameter is optional. C# callers may drop the ref on a COM call, and the compiler
        /// fills each omitted argument with a default for its type: false for both bools. Pass a
        /// variable for Result to read back whatever the component stores there.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(47)]
        void Trace(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            ref object Result,
            [System.Runtime.InteropServices.Optional] bool Send,
            [System.Runtime.InteropServices.Optional] bool Receive,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string SendPrompt,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string ReceivePrompt);

        /// <summary>
        /// Takes the same five parameters as Trace, in the same order, plus DisplayIP and
        /// DisplayTime. It has its own dispatch id, and TypeLibFunc sets a function flag that Trace
        /// does not carry.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc((short)64)]
        [System.Runtime.InteropServices.DispId(119)]
        void RawTrace(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            ref object Result,
            [System.Runtime.InteropServices.Optional] bool Send,
            [System.Runtime.InteropServices.Optional] bool Receive,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string SendPrompt,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string ReceivePrompt,
            [System.Runtime.InteropServices.Optional] bool DisplayIP,
            [System.Runtime.InteropServices.Optional] bool DisplayTime);

        /// <summary>
        /// PathName is required and is the only input, so a C# caller must supply it. Any failure
        /// comes back as an exception from the HRESULT or through the Error event.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(26)]
        void Delete(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string PathName);

        /// <summary>
        /// Unlike Trace, Result here is not optional, so every call must pass it; Command alone may
        /// be left out.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(27)]
        void Help(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            ref object Result,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string Command);

        /// <summary>
        /// Has no result parameter, so whatever the listing produces does not come back through
        /// this call's signature. An omitted PathName gets the compiler's default for a string.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(28)]
        void List(
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string PathName);

        /// <summary>
        /// All five parameters are optional and may be given by name, for example Login(User: u,
        /// Password: p). An omitted RemotePort arrives as 0, because C# fills an optional int
        /// without a declared default with zero.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(29)]
        void Login(
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string RemoteName,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string User,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string Password,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string Account,
            [System.Runtime.InteropServices.Optional]  int RemotePort);

        /// <summary>
        /// Takes no arguments; any outcome is seen through later events or failures.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(30)]
        void Logout();

        /// <summary>
        /// Same shape as Delete and RemoveDirectory: one required BSTR path and no result.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(31)]
        void MakeDirectory(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string PathName);

        /// <summary>
        /// Same signature as List but a separate dispatch id, so the two reach different methods in
        /// the component.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(32)]
        void NameList(
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string PathName);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(33)]
        void NoOperation();

        /// <summary>
        /// Takes the path as a required BSTR, like MakeDirectory.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(36)]
        void RemoveDirectory(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string PathName);

        /// <summary>
        /// Both names are required and go across in the order shown: the source first, then the
        /// target.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(37)]
        void Rename(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string FromFileName,
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string ToFileName);

        /// <summary>
        /// RemoteFileName is required. Result is in/out and optional, so the caller may read it
        /// back after the call or leave it out. Marker and MarkerHigh are optional ints that arrive
        /// as 0 when omitted.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(38)]
        void Retrieve(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string RemoteFileName,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            ref object Result,
            [System.Runtime.InteropServices.Optional] int Marker,
            [System.Runtime.InteropServices.Optional] int MarkerHigh);

        /// <summary>
        /// Modifier comes first and Result second, and neither is optional. The caller reads the
        /// reply from Result after the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(39)]
        void Site(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string Modifier,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            ref object Result);

        /// <summary>
        /// The parameter order is reversed from Site: Result is the required first argument and
        /// PathName the optional second.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(40)]
        void Status(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            ref object Result,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string PathName);

        /// <summary>
        /// Data is passed by value, not by ref, so it is input only and nothing the component does
        /// to it comes back to the caller. Retrieve, by contrast, takes Result by ref.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(41)]
        void Store(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string RemoteFileName,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            object Data,
            [System.Runtime.InteropServices.Optional] int Marker,
            [System.Runtime.InteropServices.Optional] int MarkerHigh);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(42)]
        void StructureMount(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string PathName);

        /// <summary>
        /// Mirrors Retrieve: the same in/out Result and Marker pair, but it takes a Url instead of
        /// a remote file name.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(43)]
        void Get(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string Url,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            ref object Result,
            [System.Runtime.InteropServices.Optional] int Marker,
            [System.Runtime.InteropServices.Optional] int MarkerHigh);

        /// <summary>
        /// Mirrors Store: Source is by value and input only, and the target is given as a Url.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(60)]
        void Put(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            string Url,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            object Source,
            [System.Runtime.InteropServices.Optional]  int Marker,
            [System.Runtime.InteropServices.Optional]  int MarkerHigh);

        /// <summary>
        /// These are the only parameters in IFtp with a declared default,
        /// DefaultParameterValue(""), so either string may be left out. FilesTransferred and
        /// FileErrors are passed by value, not ref.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(61)]
        void MGet(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] 
            string Source,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] 
            string Destination,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            object FilesTransferred,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            object FileErrors);

        /// <summary>
        /// Same signature as MGet, at its own dispatch id.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(62)]
        void MPut(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] 
            string Source,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] 
            string Destination,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            object FilesTransferred,
            [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] 
            object FileErrors);

        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(116)]
        void ClearCertificate();
    }

    /// <summary>
    /// DefaultMember("Item") together with DispId(0) on Item makes Item the collection's default
    /// member. A late-bound caller can then index the object directly, for example entries(1),
    /// without naming Item.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Reflection.DefaultMember("Item")]
    [System.Runtime.InteropServices.Guid("BCBDDE0A-C5A6-11D2-AD9C-00105A17B608")]
    [System.Runtime.InteropServices.TypeLibType((short)4160)]
    public interface IListEntries : System.Collections.IEnumerable
    {
        /// <summary>
        /// DispId -4 is the standard new-enumerator id. The custom marshaler wraps the IEnumVARIANT
        /// the component hands back as an IEnumerator, which lets foreach walk the entries. The new
        /// modifier hides IEnumerable.GetEnumerator so that this marshaled version is the one
        /// called.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc((short)1)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
        /// <summary>
        /// Index is a VARIANT, so the compiler accepts any argument type. Which kinds of index
        /// work, and which values are valid, is decided by the component.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(0)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ListEntry Item([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Listing goes in as one BSTR and nothing comes back; read Count afterwards to see how
        /// many entries exist.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(4)]
        void Append([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Listing);
        /// <summary>
        /// Count is read-only; a loop from the first index to Count must use whatever index base
        /// Item accepts.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1)]
        int Count { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(1)] get; }
    }

    /// <summary>
    /// Each named usage is a distinct power of two, so the values combine with | and are tested
    /// with &amp;. For example, usageServerAuthentication | usageClientAuthentication is 256 | 512
    /// = 768.
    /// </summary>
    [System.Runtime.InteropServices.Guid("422FD1D0-C9DA-11D3-912D-00105A17B608")]
    public enum KeyUsageConstants
    {
        /// <summary>
        /// -1 has all 32 bits set, so usageAll &amp; x returns x for any named flag. usageNone (0)
        /// matches nothing under &amp;.
        /// </summary>
        usageAll = -1,
        usageNone = 0,
        usageCrlSign = 1,
        usageOfflineCrlSign = 2,
        usageCertSign = 4,
        usageKeyAgreement = 8,
        usageDataEncipherment = 16,
        usageKeyEncipherment = 32,
        usageNonRepudiation = 64,
        usageDigitalSignature = 128,
        usageServerAuthentication = 256,
        usageClientAuthentication = 512,
        usageCodeSigning = 1024,
        usageEmailProtection = 2048,
        usageIPSecEndSystem = 4096,
        usageIPSecTunnel = 8192,
        usageIPSecUser = 16384,
        /// <summary>
        /// usageTimeStampSigning (32768) is the highest bit named, so any named combination fits in
        /// the low 16 bits of the int.
        /// </summary>
        usageTimeStampSigning = 32768,
    }

    /// <summary>
    /// new ListEntriesClass() creates the component's object through this class Guid. Every member
    /// is public virtual extern with InternalCall, so each call goes to that object, and each
    /// member's DispId and marshaling attributes repeat IListEntries exactly.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.ClassInterface((short)0)]
    [System.Runtime.InteropServices.TypeLibType((short)2)]
    [System.Reflection.DefaultMember("Item")]
    [System.Runtime.InteropServices.Guid("BCBDDE0B-C5A6-11D2-AD9C-00105A17B608")]
    public class ListEntriesClass : IListEntries, ListEntries, System.Collections.IEnumerable
    {
        /// <summary>
        /// These signatures must stay identical to IListEntries. Otherwise the class stops
        /// satisfying the interface, or marshals a call differently depending on whether it is made
        /// through the class or the interface.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc((short)1)]
        [System.Runtime.InteropServices.DispId(-4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(0)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ListEntry Item([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(4)]
        public virtual extern void Append([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Listing);
        [System.Runtime.InteropServices.DispId(1)]
        public virtual extern int Count { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(1)] get; }
    }

    /// <summary>
    /// These values run in sequence from 0 and are not bit flags: 1 | 2 gives 3, which is securePCT
    /// and not a mix of the two. A field of this type left unset holds 0, which is secureAuto.
    /// </summary>
    [System.Runtime.InteropServices.Guid("790C3370-66E2-11D3-90F0-00105A17B608")]
    public enum ProtocolConstants
    {
        secureAuto = 0,
        secureSSL3 = 1,
        secureSSL2 = 2,
        securePCT = 3,
        secureTLS = 4,
        /// <summary>
        /// secureNone is 5, not 0, so default(ProtocolConstants) is secureAuto, not secureNone.
        /// </summary>
        secureNone = 5,
    }

    /// <summary>
    /// The values run in sequence from 0 and are meant to be picked one at a time; providerBase is
    /// the zero default.
    /// </summary>
    [System.Runtime.InteropServices.Guid("1C42C6BF-EACD-4121-A244-149F12D5FB81")]
    public enum ProviderConstants
    {
        providerBase = 0,
        providerSicrypt = 1,
        providerGemSafe = 2,
        providerBaseDSSDH = 3,
        providerBaseDSS = 4,
        providerDHSchannel = 5,
        providerEnhancedBase = 6,
        providerEnhancedDSSDH = 7,
        providerEnhancedRSAAES = 8,
        providerExchange = 9,
        providerRSASchannel = 10,
        providerStrong = 11,
        providerSchlumberger = 12,
    }

    /// <summary>
    /// These are bit flags: secureIgnoreDate | secureIgnoreUntrustedRoot is 2 | 4 = 6. Note that
    /// HasFlag(secureNormal) is true for every value, because testing a zero flag always succeeds,
    /// so test for secureNormal with == instead.
    /// </summary>
    [System.Runtime.InteropServices.Guid("60AD188D-8C01-4E5D-9C83-5A2AAF788709")]
    public enum SecurityConstants
    {
        secureNormal = 0,
        secureIgnoreCertificate = 1,
        secureIgnoreDate = 2,
        secureIgnoreUntrustedRoot = 4,
        secureIgnoreSignature = 8,
    }

    /// <summary>
    /// Four values from 0 to 3; an unset field reads as tcpClosed.
    /// </summary>
    [System.Runtime.InteropServices.Guid("599629D0-0520-11D2-AAA2-0020AFFAEFB4")]
    public enum StateConstants
    {
        tcpClosed = 0,
        tcpConnecting = 1,
        tcpConnected = 2,
        tcpClosing = 3,
    }

    /// <summary>
    /// Only three distinct values exist, 0 to 2; every later name is another label for 0 or 1.
    /// </summary>
    [System.Runtime.InteropServices.Guid("40B1B663-61BC-11D2-AD84-00105A17B608")]
    public enum StatusConstants
    {
        ftpOk = 0,
        ftpInProgress = 1,
        ftpError = 2,
        // The names PB Remote's forms use: 0 is a command status message, 1 a transfer's progress.
        stStatus = 0,
        /// <summary>
        /// Because several names share a value, a C# switch may use only one of them per case
        /// label, since duplicate case values do not compile. ToString or Enum.GetName on 0 or 1
        /// returns one of the names, and which one is not guaranteed, so compare by value rather
        /// than by text.
        /// </summary>
        stIdle = 0,
        ftpStatusMessage = 0,
        stTransferProgress = 1,
        stInTransfer = 1,
        ftpStatusTransfer = 1,
    }

    /// <summary>
    /// The values run in sequence from 0 and are not flags: storeUnique | storeAppend gives 3,
    /// which has no name.
    /// </summary>
    [System.Runtime.InteropServices.Guid("40B1B664-61BC-11D2-AD84-00105A17B608")]
    public enum StoreConstants
    {
        storeReplace = 0,
        storeUnique = 1,
        storeAppend = 2,
    }

    /// <summary>
    /// Three values from 0 to 2; an unset field reads as locationLocalMachine.
    /// </summary>
    [System.Runtime.InteropServices.Guid("67DB7750-C9CE-11D3-912D-00105A17B608")]
    public enum StoreLocationConstants
    {
        locationLocalMachine = 0,
        locationCurrentUser = 1,
        locationRemote = 2,
    }

    /// <summary>
    /// Three values from 0 to 2, and ftpStream is the zero default.
    /// </summary>
    [System.Runtime.InteropServices.Guid("40B1B661-61BC-11D2-AD84-00105A17B608")]
    public enum TransferModeConstants
    {
        ftpStream = 0,
        ftpBlock = 1,
        ftpCompressed = 2,
    }

    /// <summary>
    /// The values run from 0 to 3, and one extra name shares a value with an earlier one.
    /// </summary>
    [System.Runtime.InteropServices.Guid("40B1B660-61BC-11D2-AD84-00105A17B608")]
    public enum TypeConstants
    {
        ftpAscii = 0,
        ftpImage = 1,
        ftpEbcdic = 2,
        ftpZip = 3,
        /// <summary>
        /// ftpTypeBinary and ftpImage are both 1, so either name can come back from ToString on
        /// that value, and a switch can list only one of them.
        /// </summary>
        ftpTypeBinary = 1,
    }

    /// <summary>
    /// The component calls these methods to raise events, and a sink must keep the DispIds and
    /// order shown to receive them. The Error, Progress and Authenticate events pass their data as
    /// arguments, while State and Certificate pass none.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("39FDA071-61BA-11D2-AD84-00105A17B608")]
    [System.Runtime.InteropServices.TypeLibType((short)4096)]
    [System.Runtime.InteropServices.InterfaceType((short)2)]
    public interface _IFtpEvents
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(6)]
        void Error(DorbeVan.ErrorConstants Number, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Description);
        /// <summary>
        /// Count and Size are plain 32-bit ints, so they cannot hold values above int.MaxValue
        /// (2,147,483,647); Progress64 carries the same fields split into halves.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(7)]
        void Progress(DorbeVan.CommandConstants FtpCmd, DorbeVan.StatusConstants Status, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Reply, int Count, int Size);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(8)]
        void State();
        /// <summary>
        /// Rebuild each 64-bit value from its halves as ((long)high &lt;&lt; 32) | (uint)low. For
        /// example, CountHigh 1 with CountLow 705032704 gives 4294967296 + 705032704 = 5000000000.
        /// The uint cast matters: a low half at or above 2^31 arrives negative, and widening it as
        /// a signed value would fill the high bits with ones.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(70)]
        void Progress64(DorbeVan.CommandConstants FtpCmd, DorbeVan.StatusConstants Status, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Reply, int CountLow, int CountHigh, int SizeLow, int SizeHigh);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(118)]
        void Certificate();
        /// <summary>
        /// TrustedRoot, ValidDate and ValidSignature are inputs. Valid is in/out, so a handler that
        /// assigns it changes the value the component reads back once the handler returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(117)]
        void Authenticate([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Certificate RemoteCertificate, bool TrustedRoot, bool ValidDate, bool ValidSignature, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref bool Valid);
    }
    /// <summary>
    /// Each delegate matches one event's signature exactly, and ComVisible(false) keeps these types
    /// out of what COM sees. For Authenticate, every handler attached to the event shares the same
    /// Valid variable, so the handler that runs last decides the final value.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _IFtpEvents_AuthenticateEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Certificate RemoteCertificate, bool TrustedRoot, bool ValidDate, bool ValidSignature, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref bool Valid);
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _IFtpEvents_CertificateEventHandler();
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _IFtpEvents_ErrorEventHandler(DorbeVan.ErrorConstants Number, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Description);
    /// <summary>
    /// Receives the split counts unchanged; the handler must join the halves itself, as shown for
    /// Progress64 above.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _IFtpEvents_Progress64EventHandler(DorbeVan.CommandConstants FtpCmd, DorbeVan.StatusConstants Status, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Reply, int CountLow, int CountHigh, int SizeLow, int SizeHigh);
    /// <summary>
    /// Receives Count and Size as 32-bit ints, so a handler needing larger values should handle
    /// Progress64 instead.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _IFtpEvents_ProgressEventHandler(DorbeVan.CommandConstants FtpCmd, DorbeVan.StatusConstants Status, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Reply, int Count, int Size);
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _IFtpEvents_StateEventHandler();
}
