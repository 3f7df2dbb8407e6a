/*
 * Single-bit options that combine with |. For example, secureIgnoreDate |
 * secureIgnoreUntrustedRoot gives 6, and secureNormal (0) sets none.
 */
namespace RalreTia;
[System.Runtime.InteropServices.Guid("60AD188D-8C01-4E5D-9C83-5A2AAF788709")]
public enum SecurityConstants
{
    secureNormal = 0,
    secureIgnoreCertificate = 1,
    secureIgnoreDate = 2,
    secureIgnoreUntrustedRoot = 4,
    secureIgnoreSignature = 8
}
