/*
 * Creatable COM class implementing ISessions with the same DispIds and marshaling, so a caller can
 * hold either the class or the interface and reach the same members. Its extern members have no
 * managed bodies, and the runtime-callable wrapper dispatches each call to the component.
 * DefaultMember("Item") together with DispId 0 on Item lets late-bound callers index the
 * collection directly.
 */
namespace RalreTia;
[System.Runtime.InteropServices.ComImport]
[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
[System.Reflection.DefaultMember("Item")]
[System.Runtime.InteropServices.Guid("A1DF4D74-66F5-4277-9470-982C6FC4218C")]
[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
public class SessionsClass : ISessions, Sessions, System.Collections.IEnumerable
{
    /// <summary>
    /// Returns the component's IEnumVARIANT, converted by the custom marshaler into a managed
    /// IEnumerator. FRestricted marks it as not for direct use from macro languages.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler
        , MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.Runtime.InteropServices.DispId(-4)]
    [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
    public extern virtual System.Collections.IEnumerator GetEnumerator();
    /// <summary>
    /// Clear and Count keep DispIds 3 and 1 from ISessions. Class and interface must agree for a
    /// late-bound call to land on the same member.
    /// </summary>
    [System.Runtime.InteropServices.DispId(3)]
    public extern virtual void Clear();
    [System.Runtime.InteropServices.DispId(1)]
    public extern virtual int Count { [System.Runtime.InteropServices.DispId(1)] get; }
    /// <summary>
    /// Item and Remove both take the index as a VARIANT, so the component decides what an index may
    /// be. Both return an ISession.
    /// </summary>
    [System.Runtime.InteropServices.DispId(0)]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
    public extern virtual ISession Item([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
    [System.Runtime.InteropServices.DispId(5)]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
    public extern virtual ISession Remove([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
    /// <summary>
    /// Hidden in the type library. The session is passed as an interface pointer.
    /// </summary>
    [System.Runtime.InteropServices.DispId(6)]
    [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
    public extern virtual void Add([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ISession pSession);
}
