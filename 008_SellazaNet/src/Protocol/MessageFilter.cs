/*
 * Passes on only the payload bytes of connection events and drops events whose Data is null, such
 * as status-only ones.
 */
namespace Sellaza.Net.Protocol
{
    public class MessageFilter : DataConverter<NetEvent, byte[]>
    {
        public MessageFilter(IDataSource<NetEvent> source) : base(source)
        {
        }

        protected override void DataReceived(object sender, NetEvent e)
        {
            if (e.Data != null)
            {
                OnData(e.Data);
            }
        }
    }
}
