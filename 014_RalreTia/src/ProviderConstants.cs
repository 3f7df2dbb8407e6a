/*
 * Provider choices with implicit values from providerBase = 0 to providerSchlumberger = 12.
 * Inserting a member would renumber every member after it.
 */
namespace RalreTia;
[System.Runtime.InteropServices.Guid("1C42C6BF-EACD-4121-A244-149F12D5FB81")]
public enum ProviderConstants
{
    providerBase,
    providerSicrypt,
    providerGemSafe,
    providerBaseDSSDH,
    providerBaseDSS,
    providerDHSchannel,
    providerEnhancedBase,
    providerEnhancedDSSDH,
    providerEnhancedRSAAES,
    providerExchange,
    providerRSASchannel,
    providerStrong,
    providerSchlumberger
}
