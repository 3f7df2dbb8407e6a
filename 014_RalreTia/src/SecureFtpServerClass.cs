/*
 * A creatable COM server class whose type library flags it as licensed. Callers start it with a
 * root directory, pause it or stop it. ComSourceInterfaces names _ISecureFtpServerEvents as its
 * event source, and the list ends in two null characters. The class also implements
 * _ISecureFtpServerEvents_Event for managed subscribers. ClassInterface None means no class
 * interface is generated, so every call goes through the implemented interfaces.
 */
namespace RalreTia;
[System.Runtime.InteropServices.ComImport]
[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
[System.Runtime.InteropServices.ComSourceInterfaces("RalreTia._ISecureFtpServerEvents\0\0")]
[System.Runtime.InteropServices.Guid("D5B52C25-8DE7-48BC-869D-E3ACE527BACA")]
[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FLicensed)]
public class SecureFtpServerClass : ISecureFtpServer, SecureFtpServer, _ISecureFtpServerEvents_Event
{
    /// <summary>
    /// DispId -552 is the standard about-box dispatch identifier.
    /// </summary>
    [System.Runtime.InteropServices.DispId(-552)]
    public extern virtual void About();
    /// <summary>
    /// Only RootDirectory is required. An omitted LocalPort defaults to 21, and the strings cross
    /// as BSTRs.
    /// </summary>
    [System.Runtime.InteropServices.DispId(13)]
    public extern virtual void Start(
        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string RootDirectory,
        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.DefaultParameterValue(21)] [System.Runtime.InteropServices.Optional] int LocalPort,
        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.Optional] string LocalAddress,
        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Optional] int Backlog);
    /// <summary>
    /// Pause (14) and Stop (15) take no arguments and follow Start (13) in the component's DispId
    /// numbering.
    /// </summary>
    [System.Runtime.InteropServices.DispId(14)]
    public extern virtual void Pause();
    [System.Runtime.InteropServices.DispId(15)]
    public extern virtual void Stop();
}
