/*
 * Parses text events of the form "(PbRemoting,first,rest...)" into PbRemotingMessage objects
 * tagged with the sender's address from the event. If the first field parses as an IP address, the
 * next field is the command and the remaining fields are arguments. Otherwise the first field is
 * the command and all later fields are arguments. Decoding errors are logged at debug level and
 * the event is dropped.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using System.Net;
using System.Text;
using Sellaza.Log;

namespace Sellaza.Net.Protocol.PbRemoting
{
    public class PbRemotingDecoder : DataConverter<NetEvent, PbRemotingMessage>
    {
        private static ILog _log = LogManager.GetLog(typeof(PbRemotingDecoder));

        public PbRemotingDecoder(IDataSource<NetEvent> e) : base(e)
        {
        }

        protected override void DataReceived(object sender, NetEvent e)
        {
            if (e.Data != null)
            {
                try
                {
                    // Group 1 is the first field. Group 2 repeats, so each later field is one
                    // entry in its Captures, and fields may be empty. Example:
                    // "(PbRemoting,Stop,1)" gives group 1 "Stop" and a single capture "1".
                    // Matching ignores case.
                    var match = Regex.Match(Encoding.UTF8.GetString(e.Data), "^\\(PbRemoting,([^,]+)(?:,([^,]*))*\\)$", RegexOptions.IgnoreCase);
                    if (!match.Success)
                    {
                        return;
                    }
                    var possIp = match.Groups[1].Value;
                    if (IPAddress.TryParse(possIp, out IPAddress address))
                    {
                        if (match.Groups.Count < 3)
                            return;

                        OnData(new PbRemotingMessage(
                            address,
                            match.Groups[2].Captures[0].Value,
                            (from Capture c in match.Groups[2].Captures.OfType<Capture>().Skip(1) select c.Value).ToArray(),
                            e.Source.Address
                        ));
                    }
                    else
                    {
                        OnData(new PbRemotingMessage(
                            possIp,
                            (from Capture c in match.Groups[2].Captures.OfType<Capture>() select c.Value).ToArray(),
                            e.Source.Address
                            ));
                    }

                }catch(Exception ex)
                {
                    _log.Debug("Error while decoding msg. Error: " + ex.Message);
                }
            }
        }
    }
}
