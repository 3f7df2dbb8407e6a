/*
 * Declares, as a COM import, the dual interface for one session: its Id, Variables, IdleTime,
 * User, RemoteAddress and Locked values. Id and Variables have only getters. Every setter carries
 * FHidden, and so does Locked's getter, so type-library browsers do not list them, but they can
 * still be called. The interface is ComImport and dual, so the runtime binds members by vtable
 * slot in declaration order as well as by DispId. The members must therefore stay in this order
 * and keep these DispIds.
 */
namespace RalreTia;
[System.Runtime.InteropServices.ComImport]
[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
[System.Runtime.InteropServices.Guid("216C95A4-2834-4095-A45F-129449888EFE")]
public interface ISession
{
    /// <summary>
    /// DispId 1 sits on both the property and its getter, and late-bound callers reach it only by
    /// that number. The BSTR the component returns is marshaled into a managed string.
    /// </summary>
    [System.Runtime.InteropServices.DispId(1)]
    string Id
    {
        [System.Runtime.InteropServices.DispId(1)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        get;
    }
    /// <summary>
    /// Read-only here. The returned COM interface pointer reaches managed code wrapped as
    /// IFtpVariables.
    /// </summary>
    [System.Runtime.InteropServices.DispId(2)]
    IFtpVariables Variables
    {
        [System.Runtime.InteropServices.DispId(2)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        get;
    }
    /// <summary>
    /// The getter is listed but the setter is hidden. [In] on the value means it only travels to
    /// the component and is not copied back.
    /// </summary>
    [System.Runtime.InteropServices.DispId(3)]
    public int IdleTime
    {
        [System.Runtime.InteropServices.DispId(3)]
        get;
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.InteropServices.DispId(3)]
        [param: System.Runtime.InteropServices.In]
        set;
    }
    /// <summary>
    /// Both accessors pass User as a COM interface pointer. The setter is hidden like the other
    /// setters.
    /// </summary>
    [System.Runtime.InteropServices.DispId(4)]
    User User
    {
        [System.Runtime.InteropServices.DispId(4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        get;
        [System.Runtime.InteropServices.DispId(4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        set;
    }
    [System.Runtime.InteropServices.DispId(5)]
    public string RemoteAddress
    {
        [System.Runtime.InteropServices.DispId(5)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        get;
        [System.Runtime.InteropServices.DispId(5)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        set;
    }
    /// <summary>
    /// Unlike the other properties, both accessors are hidden, so Locked is missing from browsers
    /// entirely while remaining callable.
    /// </summary>
    [System.Runtime.InteropServices.DispId(6)]
    public bool Locked
    {
        [System.Runtime.InteropServices.DispId(6)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        get;
        [System.Runtime.InteropServices.DispId(6)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [param: System.Runtime.InteropServices.In]
        set;
    }
}
