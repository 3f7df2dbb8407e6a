namespace Sellaza.Net.Protocol.NetLink
{
    /// <summary>
    /// Type of NetLink bus, input types, and encoders.
    /// </summary>
    public enum NetLinkBusState
    {
        /// <summary>
        /// None marks a bus that has no assigned role.
        /// </summary>
        None,
        Input,
        Output,
        Encoder
    }
}
