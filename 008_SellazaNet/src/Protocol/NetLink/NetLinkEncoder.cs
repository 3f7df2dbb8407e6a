/*
 * Supplies the CRLF-terminated command text that NetLinkDevice queues and sends. Some names share
 * the same text: StartDataCommand equals SetTx5Command, and StartIntegrationCommand equals
 * SetTx2Command.
 */
using System.Net;

namespace Sellaza.Net.Protocol.NetLink
{
    public class NetLinkEncoder
    {
        public string ConfiqRequestCommand { get { return "CV?\r\n"; } }
        public string SetTx1Command { get { return "TX1\r\n"; } }
        public string SetTx2Command { get { return "TX2\r\n"; } }
        public string SetTx3Command { get { return "TX3\r\n"; } }
        public string SetTx4Command { get { return "TX4\r\n"; } }
        public string SetTx5Command { get { return "TX5\r\n"; } }
        public string SetTx6Command { get { return "TX6\r\n"; } }
        public string SetTx7Command { get { return "TX7\r\n"; } }
        public string SetTx8Command { get { return "TX8\r\n"; } }
        public string StoreLastTxModeCommand { get { return "STO\r\n"; } }
        public string StartDataCommand { get { return "TX5\r\n"; } }
        public string StopDataCommand { get { return "TX0\r\n"; } }
        public string StartIntegrationCommand { get { return "TX2\r\n"; } }
        public string ChangeSubnetCommand { get { return "CX2:255.000.000.000"+"\r\n"; } }
        public string GetChangeIpCommand(IPAddress ip, int port) 
        { 
            // Formats as "CX1:<address>:<port>" followed by CRLF, using the address's ToString
            // form.
            return $"CX1:{ip.ToString()}:{port}"+"\r\n"; 
        }
        public string GetChangeRouterIpCommand(IPAddress ip) 
        {
            var octets = ip.ToString().Split(new[] { '.' });
            // Keeps only the first octet: an address whose first octet is A gives
            // "CX3:A.255.255.255:" plus CRLF. A non-dotted (IPv6) address leaves the whole text as
            // the first piece.
            var subnet = octets[0] + ".255.255.255";

            return "CX3:" + subnet + ":"+"\r\n"; 
        }
    }
}
