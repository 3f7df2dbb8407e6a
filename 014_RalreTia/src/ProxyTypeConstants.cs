/*
 * Proxy kinds with implicit values: ptNone 0, ptSocks4 1, ptSocks5 2.
 */
namespace RalreTia;
[System.Runtime.InteropServices.Guid("DE7FB162-2E78-4337-8CE8-B5BFA8EFD9DD")]
public enum ProxyTypeConstants
{
    ptNone,
    ptSocks4,
    ptSocks5
}
