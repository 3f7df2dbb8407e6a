/*
 * Certificate key-usage bit flags, each named value one bit. For example,
 * usageServerAuthentication | usageClientAuthentication = 0x300, and usageAll (-1) has every bit
 * set.
 */
namespace RalreTia;
[System.Runtime.InteropServices.Guid("422FD1D0-C9DA-11D3-912D-00105A17B608")]
public enum KeyUsageConstants
{
    usageAll = -1,
    usageNone = 0,
    usageCrlSign = 1,
    usageOfflineCrlSign = 2,
    usageCertSign = 4,
    usageKeyAgreement = 8,
    usageDataEncipherment = 0x10,
    usageKeyEncipherment = 0x20,
    usageNonRepudiation = 0x40,
    usageDigitalSignature = 0x80,
    usageServerAuthentication = 0x100,
    usageClientAuthentication = 0x200,
    usageCodeSigning = 0x400,
    usageEmailProtection = 0x800,
    usageIPSecEndSystem = 0x1000,
    usageIPSecTunnel = 0x2000,
    usageIPSecUser = 0x4000,
    usageTimeStampSigning = 0x8000
}
