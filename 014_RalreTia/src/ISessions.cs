/*
 * Declares the COM collection of ISession objects. It can be walked with foreach through
 * IEnumerable or indexed through Item, which DefaultMember marks as the default member. Binding
 * follows declaration order, so the DispIds in order of appearance (-4, 3, 1, 0, 5, 6) say nothing
 * about vtable slots, and the declarations must not be rearranged.
 */
namespace RalreTia;
[System.Runtime.InteropServices.ComImport]
[System.Reflection.DefaultMember("Item")]
[System.Runtime.InteropServices.Guid("456450D2-9C04-492F-BCB6-92E4106341E3")]
[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
public interface ISessions : System.Collections.IEnumerable
{
    /// <summary>
    /// DispId -4 is the standard new-enum member. The custom marshaler turns the IEnumVARIANT it
    /// returns into a managed IEnumerator. The new modifier hides IEnumerable.GetEnumerator so that
    /// this marshaled form is the one bound.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler
        , MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
    [System.Runtime.InteropServices.DispId(-4)]
    new System.Collections.IEnumerator GetEnumerator();
    [System.Runtime.InteropServices.DispId(3)]
    void Clear();
    [System.Runtime.InteropServices.DispId(1)]
    int Count { [System.Runtime.InteropServices.DispId(1)] get; }
    /// <summary>
    /// DispId 0 makes Item the value member. Index is marshaled as a VARIANT, so which index kinds
    /// are accepted is decided by the component.
    /// </summary>
    [System.Runtime.InteropServices.DispId(0)]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
    ISession Item([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] [System.Runtime.InteropServices.In] object Index);
    /// <summary>
    /// Takes the same VARIANT index as Item and returns an ISession interface pointer.
    /// </summary>
    [System.Runtime.InteropServices.DispId(5)]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
    ISession Remove([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] [System.Runtime.InteropServices.In] object Index);
    /// <summary>
    /// Hidden in the type library but still callable. The session is passed in as an interface
    /// pointer.
    /// </summary>
    [System.Runtime.InteropServices.DispId(6)]
    [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
    void Add([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ISession pSession);
}
