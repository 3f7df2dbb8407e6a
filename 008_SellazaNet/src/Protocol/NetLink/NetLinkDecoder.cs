/*
 * Turns raw NetEvent payloads into NetLink messages. The bytes are read as UTF-8 text. Text
 * starting with "CV" is a configuration reply, parsed line by line into one NetLinkConfigMessage.
 * Text starting with "SV" is a sample: analog packets of exactly 23 bytes become a
 * NetLinkDataMessage with eight values, while digital and encoder samples are only logged. Results
 * go out through OnData, events without a payload are ignored, and any parse error drops the whole
 * message with a debug log.
 */
using Sellaza.Log;
using System;
using System.Text;

namespace Sellaza.Net.Protocol.NetLink
{
	public class NetLinkDecoder : DataConverter<NetEvent, INetLinkMessage>
	{
	    static ILog _log = LogManager.GetLog(typeof(NetLinkDecoder));

        public NetLinkDecoder(IDataSource<NetEvent> source)
            : base(source)
        {
        }

        protected override void DataReceived(object sender, NetEvent e)
	    {
            // Status events carry no payload; only received data is decoded.
            if (e.Data == null)
                return;

            try
            {
                var msgString = Encoding.UTF8.GetString(e.Data);

                if (msgString.StartsWith("CV"))
                {
                    var configMsg = new NetLinkConfigMessage(msgString);
                    // Lines are separated by CRLF; the empty piece after a trailing CRLF is
                    // skipped below.
                    var lines = msgString.Split(new string[] { "\r\n" }, StringSplitOptions.None);
                    foreach (var line in lines)
                    {
                        if (!string.IsNullOrEmpty(line))
                        {
                            // The first four characters are dropped and the rest is split on dots.
                            // A line shorter than four characters throws, which discards the whole
                            // configuration reply.
                            var fields = line.Substring(4).Split(new[] { '.' });
                            // Tags are matched anywhere in the line, in the order listed, and the
                            // first match wins.
                            if (line.Contains("CV1"))
                            {
                                configMsg.AnalogBus1State = fields[2].Equals("00") ? NetLinkBusState.None : NetLinkBusState.Input;
                            }
                            else if (line.Contains("CV2"))
                            {
                                configMsg.AnalogBus2State = fields[2].Equals("00") ? NetLinkBusState.None : NetLinkBusState.Input;
                            }
                            else if (line.Contains("CV3"))
                            {
                                // Field 0 selects the bus mode; any other code leaves the state at
                                // its previous value.
                                switch (fields[0])
                                {
                                    case "02": configMsg.DigitalBus1State = NetLinkBusState.Input; break;
                                    case "03": configMsg.DigitalBus1State = NetLinkBusState.Output; break;
                                    case "05": configMsg.DigitalBus1State = NetLinkBusState.Encoder; break;
                                }

                                // A third field of "00" forces None whatever field 0 said;
                                // otherwise field 4 is the unit count, and a line with fewer than
                                // five fields throws and drops the reply.
                                if (fields[2].Equals("00"))
                                {
                                    configMsg.DigitalBus1State = NetLinkBusState.None;
                                }
                                else
                                {
                                    configMsg.DigitalBus1UnitCount = int.Parse(fields[4]);
                                }
                            }
                            else if (line.Contains("CV4"))
                            {
                                switch (fields[0])
                                {
                                    case "02": configMsg.DigitalBus2State = NetLinkBusState.Input; break;
                                    case "03": configMsg.DigitalBus2State = NetLinkBusState.Output; break;
                                    case "05": configMsg.DigitalBus2State = NetLinkBusState.Encoder; break;
                                }

                                if (fields[2].Equals("00"))
                                {
                                    configMsg.DigitalBus2State = NetLinkBusState.None;
                                }
                                else
                                {
                                    configMsg.DigitalBus2UnitCount = int.Parse(fields[4]);
                                }
                            }
                            else if (line.Contains("EN3"))
                            {
                                // Encoder lines with any other field count are ignored silently.
                                // Each value is integer-divided by 4, e.g. "0403" gives 403 / 4 =
                                // 100.
                                if (fields.Length == 4)
                                {
                                    configMsg.DigitalBus1Encoder1 = int.Parse(fields[0]) / 4;
                                    configMsg.DigitalBus1Encoder2 = int.Parse(fields[1]) / 4;
                                    configMsg.DigitalBus1Encoder3 = int.Parse(fields[2]) / 4;
                                    configMsg.DigitalBus1Encoder4 = int.Parse(fields[3]) / 4;
                                }
                            }
                            else if (line.Contains("EN4"))
                            {
                                if (fields.Length == 4)
                                {
                                    configMsg.DigitalBus2Encoder1 = int.Parse(fields[0]) / 4;
                                    configMsg.DigitalBus2Encoder2 = int.Parse(fields[1]) / 4;
                                    configMsg.DigitalBus2Encoder3 = int.Parse(fields[2]) / 4;
                                    configMsg.DigitalBus2Encoder4 = int.Parse(fields[3]) / 4;
                                }
                            }
                            else
                            {
                                _log.Debug("Unknown config tag");
                            }
                        }
                    }
                    // Raised even if some lines were unknown or skipped, so unparsed fields keep
                    // their defaults.
                    OnData(configMsg);
                }
                else if (msgString.StartsWith("SV"))
                {
                    // Text starting with "SV" but matching none of the prefixes below keeps the
                    // AnalogBus1 default.
                    var inputSrc = NetLinkInputSourceEnum.AnalogBus1;
                    if (msgString.StartsWith("SV1: ")) inputSrc = NetLinkInputSourceEnum.AnalogBus1;
                    else if (msgString.StartsWith("SV2: ")) inputSrc = NetLinkInputSourceEnum.AnalogBus2;
                    else if (msgString.StartsWith("SV3: ")) inputSrc = NetLinkInputSourceEnum.DigitalBus1;
                    else if (msgString.StartsWith("SV4: ")) inputSrc = NetLinkInputSourceEnum.DigitalBus2;
                    else if (msgString.StartsWith("SVE3: ")) inputSrc = NetLinkInputSourceEnum.DigitalBus1Encoder;
                    else if (msgString.StartsWith("SVE4: ")) inputSrc = NetLinkInputSourceEnum.DigitalBus2Encoder;
                    switch (inputSrc)
                    {
                        case NetLinkInputSourceEnum.AnalogBus1:// 23 bytes 
                        case NetLinkInputSourceEnum.AnalogBus2:
                            // Analog packets of any length other than 23 bytes are dropped without
                            // a log entry.
                            if (e.Data.Length == 23)
                            {
                                int[] values = new int[8];
                                for (int i = 0; i < 8; i++)
                                    values[i] = ((e.Data[2 * i + 6] - 48) * 32) + (e.Data[2 * i + 5] - 48);

                                OnData(new NetLinkDataMessage(inputSrc, values));
                            }
                            break;
                        case NetLinkInputSourceEnum.DigitalBus1:
                        case NetLinkInputSourceEnum.DigitalBus2:
                            _log.Debug("Digital Bus Input" + Encoding.UTF8.GetString(e.Data, 0, e.Data.Length));
                            break;
                        case NetLinkInputSourceEnum.DigitalBus1Encoder:
                        case NetLinkInputSourceEnum.DigitalBus2Encoder:
                            _log.Debug("Digital Bus Encoder Input" + Encoding.UTF8.GetString(e.Data, 0, e.Data.Length));
                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                // Any parse or index error discards the message; only its text is logged.
                _log.Debug($"Error while decoding msg. Error: {ex.Message}");
            }
        }
    }
}
