/*
 * Drives real loopback sockets end to end. Each test builds Connection objects from small config
 * classes, stacks decoders on them (often behind a MessageFilter), and turns each decoder's Data
 * event into a BlockingCollection through Collect. Receive then waits for decoded items,
 * optionally re-sending until the first one lands, because a connection may not be listening yet.
 * Payloads are built by hand with Osc, Int32Prefixed, Utf16 and Presence, whose multi-byte numbers
 * come out big-endian on a little-endian host. The NetLink tests instead talk to NetLinkDevice
 * through a raw UdpClient peer and read its outgoing commands directly.
 */
using System;
using System.Collections.Concurrent;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Net.Config;
using Sellaza.Net.Protocol;
using Sellaza.Net.Protocol.Common;
using Sellaza.Net.Protocol.NetLink;
using Sellaza.Net.Protocol.NetworkBroadcast;
using Sellaza.Net.Protocol.Osc;
using Sellaza.Net.Protocol.PbMuPresence;
using Sellaza.Net.Protocol.PbRemoting;
using Xunit;

namespace Sellaza.Net.Tests
{
    public class ConnectionTests
    {
        /// <summary>
        /// The four config classes differ only in the interface they implement, and each test picks
        /// a transport by which one it hands to Connection.
        /// </summary>
        private class TcpServerConfig : ITcpServerConfig { public IPEndPoint LocalEndPoint { get; set; } public IPEndPoint RemoteEndPoint { get; set; } }
        private class TcpClientConfig : ITcpClientConfig { public IPEndPoint LocalEndPoint { get; set; } public IPEndPoint RemoteEndPoint { get; set; } }
        private class UdpConfig : IUdpUnicastConfig { public IPEndPoint LocalEndPoint { get; set; } public IPEndPoint RemoteEndPoint { get; set; } }
        private class MulticastConfig : IUdpMulticastConfig { public IPEndPoint LocalEndPoint { get; set; } public IPEndPoint RemoteEndPoint { get; set; } }

        /// <summary>
        /// Gets a free loopback port by binding to port 0 and reading back the endpoint the OS
        /// assigned. The socket is closed before returning, so the caller can bind that same port.
        /// </summary>
        private static IPEndPoint FreeEndPoint(bool tcp)
        {
            var socket = new Socket(AddressFamily.InterNetwork, tcp ? SocketType.Stream : SocketType.Dgram, tcp ? ProtocolType.Tcp : ProtocolType.Udp);
            using (socket)
            {
                socket.Bind(new IPEndPoint(IPAddress.Loopback, 0));
                return (IPEndPoint)socket.LocalEndPoint;
            }
        }

        /// <summary>
        /// Tests call this before Start, so no early item is missed. BlockingCollection lets the
        /// test thread wait on items added from whichever thread raises Data.
        /// </summary>
        private static BlockingCollection<T> Collect<T>(IDataSource<T> source)
        {
            var items = new BlockingCollection<T>();
            source.Data += (s, e) => items.Add(e);
            return items;
        }

        /// <summary>
        /// Sends every 200 ms (the connectors bind late) until the first item arrives.
        /// </summary>
        private static T Receive<T>(BlockingCollection<T> items, Action send = null)
        {
            // Up to 60 tries of 200 ms each, about 12 seconds in all. The sender runs on every
            // try, so a message may go out several times, and duplicates can stay in the
            // collection.
            for (var i = 0; i < 60; i++)
            {
                send?.Invoke();
                if (items.TryTake(out var item, 200))
                    return item;
            }
            // The message is only the awaited type's name, which shows which stream stayed silent.
            throw new TimeoutException(typeof(T).Name);
        }

        /// <summary>
        /// A string gets 4 - Length % 4 zero bytes, so it always has at least one terminator: "/a"
        /// (2 chars) gets 2 zeros and "/layer/1" (8 chars) gets 4. Ints and floats are reversed to
        /// big-endian, and any other part must already be a byte[] and is copied as is.
        /// </summary>
        private static byte[] Osc(params object[] parts) => parts.SelectMany(p =>
            p is string s ? Encoding.UTF8.GetBytes(s).Concat(new byte[4 - s.Length % 4]) :
            p is int i ? BitConverter.GetBytes(i).Reverse() :
            p is float f ? BitConverter.GetBytes(f).Reverse() : (byte[])p).ToArray();

        /// <summary>
        /// Prepends the length as a 4-byte big-endian int on a little-endian host; for example, 12
        /// bytes get 00 00 00 0C in front.
        /// </summary>
        private static byte[] Int32Prefixed(byte[] b) => BitConverter.GetBytes(b.Length).Reverse().Concat(b).ToArray();

        [Fact]
        public async Task TcpCarriesNetworkBroadcastToServerAndFramedOscToClient()
        {
            var serverEndPoint = FreeEndPoint(true);
            var server = new Connection(new TcpServerConfig { LocalEndPoint = serverEndPoint });
            var client = new Connection(new TcpClientConfig { LocalEndPoint = new IPEndPoint(IPAddress.Loopback, 0), RemoteEndPoint = serverEndPoint });
            // The server decodes plain UTF-8 NetworkBroadcast text. The client unwraps
            // length-prefixed frames and then splits OSC bundles into single messages.
            var broadcasts = Collect(new NetworkBroadcastDecoder(new Utf8Parser(new MessageFilter(server))));
            var osc = Collect(new OscBundleToMessageConverter(new Int32PrefixConverter(new MessageFilter(client))));
            await server.Start();
            await client.Start();
            try
            {
                var sent = new NetworkBroadcastMessage("Layer1", "Opacity", "0.5");
                // The client keeps re-sending until the server's decoder yields an item, which
                // covers the time before the TCP link is up.
                var got = Receive(broadcasts, () => client.Send(sent.ToNetworkBytes()));
                Assert.Equal(new[] { "Layer1", "Opacity", "0.5" }, new[] { got.Address, got.Control, got.Value });

                var message = Osc("/layer/1", ",ifs", 7, 1.5f, "go");
                // A bundle is the padded "#bundle" tag, an 8-byte time tag (zeros here), then
                // length-prefixed elements. The second element is itself a bundle, so flattening
                // has to recurse to reach "/b".
                var bundle = Osc("#bundle", new byte[8], Int32Prefixed(Osc("/a", ",i", -2)), Int32Prefixed(Osc("#bundle", new byte[8], Int32Prefixed(Osc("/b", ",s", "x")))));
                // A frame whose length prefix reads negative is dropped; the connection stays.
                server.Send(new byte[] { 0xFF, 0xFF, 0xFF, 0xF0, 1 });
                // The pause keeps the bad frame apart in time from the valid data that follows.
                Thread.Sleep(500);
                // Both frames go out in one write, so a single chunk of stream data has to yield
                // two frames.
                server.Send(Int32Prefixed(message).Concat(Int32Prefixed(bundle)).ToArray());

                // Messages must come out in send order: the plain message, then "/a" from the
                // outer bundle, then "/b" from the nested one. The type string is asserted without
                // its leading comma.
                var m = Receive(osc);
                Assert.Equal("/layer/1", m.Address);
                Assert.Equal("ifs", m.TypeString);
                Assert.Equal(new object[] { 7, 1.5f, "go" }, m.Data);
                Assert.Equal(new object[] { -2 }, Receive(osc).Data);
                var nested = Receive(osc);
                Assert.Equal("/b", nested.Address);
                Assert.Equal(new object[] { "x" }, nested.Data);
            }
            finally
            {
                await client.Stop();
                await server.Stop();
            }
        }

        /// <summary>
        /// Writes the length in chars as a 2-byte big-endian short, then the text as UTF-16
        /// big-endian; "Show" gives 00 04 followed by 8 bytes.
        /// </summary>
        private static byte[] Utf16(string s) => BitConverter.GetBytes((short)s.Length).Reverse().Concat(Encoding.BigEndianUnicode.GetBytes(s)).ToArray();

        /// <summary>
        /// Builds a whole presence packet behind a 4-byte length. The asserts below expect the
        /// decoder to read app version 3, domain 9, a leader flag, and the project, host and
        /// description strings from it.
        /// </summary>
        private static byte[] Presence(string hostName) => Int32Prefixed(new byte[] { 4 }.Concat(Encoding.UTF8.GetBytes("pres")).Concat(new byte[] { 1, 0, 0, 0, 3, 0, 0, 0, 9, 127, 0, 0, 1, 1 })
            .Concat(Utf16("Show")).Concat(new byte[] { 0, 0 }).Concat(Utf16(hostName)).Concat(Utf16("Stage left")).ToArray());

        [Fact]
        public async Task UdpUnicastCarriesPbRemotingAndPresenceOneWayAndNetLinkBack()
        {
            var a = FreeEndPoint(false);
            var b = FreeEndPoint(false);
            // Each UDP endpoint names the other as its remote, so A's sends reach B and B's sends
            // reach A.
            var connectionA = new Connection(new UdpConfig { LocalEndPoint = a, RemoteEndPoint = b });
            var connectionB = new Connection(new UdpConfig { LocalEndPoint = b, RemoteEndPoint = a });
            // PbRemoting reads connectionB directly, while presence sits behind a MessageFilter;
            // netLink listens on A for B's replies.
            var remoting = Collect(new PbRemotingDecoder(connectionB));
            var presence = Collect(new PbMuPresenceDecoder(new MessageFilter(connectionB)));
            var netLink = Collect(new NetLinkDecoder(connectionA));
            await connectionA.Start();
            await connectionB.Start();
            try
            {
                // A first field that does not parse as an address leaves IPAddress null and
                // becomes the command. The empty field between the commas survives as an empty
                // argument, and SourceIp is the sender's address, loopback here.
                var status = Receive(remoting, () => connectionA.Send("(PBRemoting,PC1,10.0.0.2,,10.0.0.3,00-11)"));
                Assert.Null(status.IPAddress);
                Assert.Equal("PC1", status.Command);
                Assert.Equal(new[] { "10.0.0.2", "", "10.0.0.3", "00-11" }, status.Arguments);
                Assert.Equal(IPAddress.Loopback, status.SourceIp);

                // The tag is matched in lower case too. A leading address field is taken as the
                // target, which moves the command to the next field.
                connectionA.Send("(pbremoting,10.0.0.9,PBShutDown,now)");
                var addressed = Receive(remoting);
                Assert.Equal(IPAddress.Parse("10.0.0.9"), addressed.IPAddress);
                Assert.Equal("PBShutDown", addressed.Command);
                Assert.Equal(new[] { "now" }, addressed.Arguments);

                connectionA.Send(Presence("PB-Master"));
                var host = Receive(presence);
                Assert.Equal(new object[] { 3, 9, true, "Show", "PB-Master", "Stage left" },
                    new object[] { host.AppVersion, host.Domain, host.IsLeader, host.ProjectName, host.HostName, host.Description });

                // Five lines go out in one datagram, and the first decoded item must be a single
                // config message, checked field by field.
                connectionB.Send("CV1:01.02.03\r\nCV2:01.02.00\r\nCV3:05.01.01.00.04\r\nCV4:02.01.00.00.00\r\nEN3:1003.400.8.12\r\n");
                var config = Assert.IsType<NetLinkConfigMessage>(Receive(netLink));
                Assert.Equal(new object[] { NetLinkBusState.Input, NetLinkBusState.None, NetLinkBusState.Encoder, 4, NetLinkBusState.None, 250, 100, 2, 3 },
                    new object[] { config.AnalogBus1State, config.AnalogBus2State, config.DigitalBus1State, config.DigitalBus1UnitCount, config.DigitalBus2State,
                        config.DigitalBus1Encoder1, config.DigitalBus1Encoder2, config.DigitalBus1Encoder3, config.DigitalBus1Encoder4 });

                var values = new[] { 0, 1, 31, 32, 35, 500, 1000, 1023 };
                // Each value becomes two chars added to '0': the low five bits first, then the
                // rest. For example, 35 gives '3' then '1', and 1023 gives 'O' twice, the top of
                // this 10-bit range.
                connectionB.Send("SV2: " + string.Concat(values.Select(v => $"{(char)('0' + v % 32)}{(char)('0' + v / 32)}")) + "\r\n");
                connectionB.Send("SV1: 0000\r\n");
                var data = Assert.IsType<NetLinkDataMessage>(Receive(netLink));
                Assert.Equal(NetLinkInputSourceEnum.AnalogBus2, data.InputSource);
                Assert.Equal(values, data.Values);
                // No second message may arrive within 300 ms, so the "SV1: 0000" line must not
                // produce a data message.
                Assert.False(netLink.TryTake(out _, 300));
            }
            finally
            {
                await connectionA.Stop();
                await connectionB.Stop();
            }
        }

        /// <summary>
        /// Multicast runs only in a network namespace that has nothing but lo (as tests/run sets up).
        /// </summary>
        [Fact]
        public async Task PresenceListenerKeepsMulticastHosts()
        {
            // If any non-loopback interface is up, the test returns and passes without checking
            // anything.
            if (NetworkInterface.GetAllNetworkInterfaces().Any(n => n.OperationalStatus == OperationalStatus.Up && n.NetworkInterfaceType != NetworkInterfaceType.Loopback))
                return;
            var sender = new Connection(new MulticastConfig { LocalEndPoint = new IPEndPoint(IPAddress.Any, 7000), RemoteEndPoint = new IPEndPoint(IPAddress.Parse("239.0.0.30"), 7000) });
            await sender.Start();
            using (var listener = new Service.PbMuPresenceListener())
            {
                // Re-announces every 200 ms until the listener holds a host, for about 12 seconds
                // at most.
                for (var i = 0; i < 60 && listener.Hosts.Length == 0; i++)
                {
                    sender.Send(Presence("PB-Client"));
                    Thread.Sleep(200);
                }
                // Exactly one host is required even if several announcements got through, so
                // repeats from one host must not add entries.
                var host = Assert.Single(listener.Hosts);
                Assert.Equal(new object[] { "PB-Client", 9 }, new object[] { host.HostName, host.Domain });
            }
            await sender.Stop();
        }

        [Fact]
        public void NetLinkDeviceGetsConfigReplyAgainAfterReconnect()
        {
            var local = FreeEndPoint(false);
            using (var peer = new UdpClient(new IPEndPoint(IPAddress.Loopback, 0)))
            {
                // If a datagram never comes, Receive throws after 15 s instead of blocking the
                // test run.
                peer.Client.ReceiveTimeout = 15000;
                var device = new NetLinkDevice(local, (IPEndPoint)peer.Client.LocalEndPoint);
                var messages = new BlockingCollection<INetLinkMessage>();
                EventHandler<INetLinkMessage> handler = (s, e) => messages.Add(e);
                Action answerConfigRequest = () =>
                {
                    var from = new IPEndPoint(IPAddress.Any, 0);
                    // Skips any other datagrams until the config request arrives, then answers
                    // whichever endpoint sent it.
                    while (Encoding.UTF8.GetString(peer.Receive(ref from)) != "CV?\r\n") { }
                    var reply = Encoding.UTF8.GetBytes("CV1:01.02.03\r\n");
                    peer.Send(reply, reply.Length, from);
                };

                // The second round checks that after a disconnect and reconnect the device can
                // still ask for config and decode the reply.
                for (var round = 0; round < 2; round++)
                {
                    device.ConnectDevice();
                    // The handler is attached after ConnectDevice and detached before
                    // DisconnectDevice in each round, so it is never attached twice.
                    device.Decoder.Data += handler;
                    device.GetConfig();
                    answerConfigRequest();
                    Assert.Equal(NetLinkBusState.Input, Assert.IsType<NetLinkConfigMessage>(Receive(messages)).AnalogBus1State);
                    device.Decoder.Data -= handler;
                    device.DisconnectDevice();
                }
            }
        }

        [Fact]
        public void NetLinkDeviceRepeatsAnUnansweredRequestWithoutPilingUpAndSendsStopOnDisconnect()
        {
            using (var peer = new UdpClient(new IPEndPoint(IPAddress.Loopback, 0)))
            {
                peer.Client.ReceiveTimeout = 15000;
                var device = new NetLinkDevice(FreeEndPoint(false), (IPEndPoint)peer.Client.LocalEndPoint);
                var from = new IPEndPoint(IPAddress.Any, 0);
                Func<string> next = () => Encoding.UTF8.GetString(peer.Receive(ref from));
                device.ConnectDevice();
                device.GetConfig();
                // Unanswered, the request goes out at each send (every 2 s), while its retry timer
                // ticks every 500 ms; at most one copy waits, so a later command is next but one.
                Assert.Equal("CV?\r\n", next());
                Assert.Equal("CV?\r\n", next());
                device.StoreLastTxMode();
                Assert.Contains("STO\r\n", new[] { next(), next() });
                device.DisconnectDevice();
                // Datagrams still in flight are skipped until TX0 appears; if TX0 never comes, the
                // receive timeout throws.
                while (next() != "TX0\r\n") { }
            }
        }
    }
}
