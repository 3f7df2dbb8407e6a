/*
 * Declares the dispatch-only event interface that SecureFtpServerClass names as its event source,
 * plus managed delegates with matching parameter lists. Because it is InterfaceIsIDispatch, the
 * component fires each event through IDispatch::Invoke by DispId, and vtable order does not apply.
 * A sink's DispIds 1 to 22 must match the numbers the component fires. Most events pass a Request
 * and Response pair. Command adds the command text and Store a Unique flag. SessionInit and
 * SessionEnd pass only the session, and Error passes a session, number and text. Authenticate
 * passes certificate check results and a by-reference verdict.
 */
namespace RalreTia;
[System.Runtime.InteropServices.ComImport]
[System.Runtime.InteropServices.Guid("7EC3535A-603C-4F96-9361-8703C4645423")]
[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
public interface _ISecureFtpServerEvents
{
    /// <summary>
    /// The only pair event that also receives a string: Cmd, marshaled from a BSTR and placed
    /// before Request and Response. PreserveSig, here and on every event below, keeps the signature
    /// as written instead of rewriting it into an HRESULT-returning form.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(1)]
    void Command(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Cmd,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// First of the plain pair events. Both arguments arrive as COM interface pointers wrapped for
    /// managed code. Response is the interface ResponseClass implements, with Status, StatusText
    /// and Cancel.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(2)]
    void ChangeDirectoryUp(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 3. The dispatcher calls by this number alone, so renaming the method leaves binding
    /// intact, but changing the number would send the call to another method or to none.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(3)]
    void ChangeWorkingDirectory(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 4. It returns nothing, so a handler can only answer through the objects it receives.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(4)]
    void Delete(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 5, with the same pair of interface arguments as the events around it.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(5)]
    void Help(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 6. NameList at DispId 10 has an identical signature, so the two differ only in the
    /// number the component fires.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(6)]
    void List(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// Login (7) and Logout (8) share the pair signature. Unlike SessionInit and SessionEnd, they
    /// receive Request and Response rather than the ISession.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(7)]
    void Login(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 8. It carries no session argument of its own, only the request and response pair.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(8)]
    void Logout(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 9. RemoveDirectory at 11 has the same signature and is told apart only by its DispId.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(9)]
    void MakeDirectory(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 10, the same shape as List at 6.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(10)]
    void NameList(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 11, mirroring MakeDirectory at 9.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(11)]
    void RemoveDirectory(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 12. It takes a single Request, like every other pair event.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(12)]
    void Rename(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 13, one of three pair-shaped events alongside Store (18) and Append (20). Of these,
    /// only Store adds a flag.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(13)]
    void Retrieve(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 14. One of two events that receive only an ISession, the same interface ISessions
    /// holds, with no Response to reply through.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(14)]
    void SessionInit([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ISession Session);
    /// <summary>
    /// DispId 15. It gets the same ISession interface as SessionInit.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(15)]
    void SessionEnd([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ISession Session);
    /// <summary>
    /// DispId 16, a plain pair event.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(16)]
    void Site(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 17. It is unrelated to ResponseClass.Status: that is a property with DispId 1 on a
    /// different interface, and DispIds are only unique within one interface.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(17)]
    void Status(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// The only event with a trailing bool, Unique, passed by value after the pair, so a handler's
    /// change to it is not sent back.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(18)]
    void Store(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response,
        bool Unique);
    /// <summary>
    /// DispId 19, a plain pair event.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(19)]
    void StructureMount(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// DispId 20. Its signature matches Retrieve's, not Store's, because it has no Unique flag.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(20)]
    void Append(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
    /// <summary>
    /// Passes the affected ISession, an ErrorConstants number and a BSTR description. It has no
    /// Response, so a handler cannot reply through it.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(21)]
    void Error(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ISession Session,
        ErrorConstants Number,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Description);
    /// <summary>
    /// Passes the child connection as ISecureTcp, the remote Certificate and three input-only check
    /// results. Valid is In/Out by reference: it arrives with the component's value, and whatever
    /// the handler leaves in it is returned. For example, a handler setting Valid = TrustedRoot
    /// &amp;&amp; ValidDate &amp;&amp; ValidSignature turns inputs true, false, true into false.
    /// </summary>
    [System.Runtime.InteropServices.PreserveSig]
    [System.Runtime.InteropServices.DispId(22)]
    void Authenticate(
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.In] ISecureTcp Child,
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.In] Certificate RemoteCertificate,
        [System.Runtime.InteropServices.In] bool TrustedRoot,
        [System.Runtime.InteropServices.In] bool ValidDate,
        [System.Runtime.InteropServices.In] bool ValidSignature,
        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref bool Valid);
}
/// <summary>
/// Managed delegate mirroring the Append event with the same MarshalAs settings. ComVisible(false)
/// keeps it out of the exported type library, so only managed subscribers use it.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_AppendEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
/// <summary>
/// Mirrors Authenticate exactly, including ref bool Valid, so a handler of this type can change the
/// verdict the event returns.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_AuthenticateEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.In] ISecureTcp Child,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.In] Certificate RemoteCertificate,
    [System.Runtime.InteropServices.In] bool TrustedRoot,
    [System.Runtime.InteropServices.In] bool ValidDate,
    [System.Runtime.InteropServices.In] bool ValidSignature,
    [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref bool Valid);
/// <summary>
/// Same pair shape as the Append delegate. The delegates here are declared in alphabetical order,
/// not DispId order.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_ChangeDirectoryUpEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
/// <summary>
/// Its signature is identical to the previous delegate's. The two are still distinct types, so an
/// instance of one cannot be assigned to the other.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_ChangeWorkingDirectoryEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
/// <summary>
/// Puts the BSTR Cmd before the pair, matching the Command event, so a method with only the pair
/// shape does not fit it.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_CommandEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Cmd,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
/// <summary>
/// Matches the Delete event at DispId 4.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_DeleteEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
/// <summary>
/// Writes the enum as RalreTia.ErrorConstants, the same type the event names unqualified inside the
/// namespace.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_ErrorEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ISession Session,
    RalreTia.ErrorConstants Number,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Description);
/// <summary>
/// Matches the Help event at DispId 5.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_HelpEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
/// <summary>
/// Matches the List event at DispId 6.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_ListEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
/// <summary>
/// Matches the Login event at DispId 7.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_LoginEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
/// <summary>
/// Matches the Logout event at DispId 8.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _ISecureFtpServerEvents_LogoutEventHandler(
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Request Request,
    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Response Response);
