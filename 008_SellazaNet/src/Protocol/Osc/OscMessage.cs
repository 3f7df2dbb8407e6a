/*
 * Holds one decoded OSC message: its address, the type tags without the leading comma, and the
 * argument values in tag order.
 */
namespace Sellaza.Net.Protocol.Osc
{
    public class OscMessage
    {
        public string Address { get; set; }
        public object[] Data { get; set; }
        public string TypeString { get; set; }
        public bool InBundle { get; set; }

        public override string ToString()
        {
            return $"OscMessage @{Address} [{TypeString}]: {string.Join(", ", Data)}";
        }
    };
}
