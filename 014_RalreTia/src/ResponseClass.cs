/*
 * Creatable COM class behind the Response and IResponse interfaces. Response is the type passed to
 * the server's request events. Its extern members have no managed body; the runtime forwards each
 * call to the COM object by DispId: Status 1, StatusText 2, Cancel 5.
 */
namespace RalreTia;
[System.Runtime.InteropServices.ComImport]
[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
[System.Runtime.InteropServices.Guid("F005A9DF-8E70-407B-903E-CFDC5A8F348E")]
public class ResponseClass : IResponse, Response
{
    [System.Runtime.InteropServices.DispId(5)]
    public extern virtual void Cancel();
    [System.Runtime.InteropServices.DispId(1)]
    public extern virtual int Status { [System.Runtime.InteropServices.DispId(1)] get; [System.Runtime.InteropServices.DispId(1)] set; }
    [System.Runtime.InteropServices.DispId(2)]
    public extern virtual string StatusText { [System.Runtime.InteropServices.DispId(2)] get; [System.Runtime.InteropServices.DispId(2)] set; }
}
