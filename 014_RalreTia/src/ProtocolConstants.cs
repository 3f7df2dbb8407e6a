namespace RalreTia;
/// <summary>
/// Values follow declaration order from 0, so secureAuto is 0 and secureNone is 5. Inserting a
/// member shifts every value after it.
/// </summary>
[System.Runtime.InteropServices.Guid("790C3370-66E2-11D3-90F0-00105A17B608")]
public enum ProtocolConstants
{
    secureAuto,
    secureSSL3,
    secureSSL2,
    securePCT,
    secureTLS,
    secureNone,
    /// <summary>Plain and secured connections are both accepted.</summary>
    Both
}
