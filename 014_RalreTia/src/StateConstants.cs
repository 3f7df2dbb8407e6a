/*
 * Connection states numbered implicitly from tcpClosed 0 through tcpClosing 3.
 */
namespace RalreTia;
[System.Runtime.InteropServices.Guid("599629D0-0520-11D2-AAA2-0020AFFAEFB4")]
public enum StateConstants
{
    tcpClosed,
    tcpConnecting,
    tcpConnected,
    tcpClosing
}
