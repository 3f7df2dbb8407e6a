/*
 * Runs a UDP broadcast socket that keeps reopening until cancelled, passing each received datagram
 * and each state change to the handler given at construction. Run owns the socket's lifetime and
 * stores it in _client only while it is open. Send reads that field, so it succeeds only while a
 * Run attempt is connected and returns false otherwise.
 */
using System;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Job;
using Sellaza.Log;
using Sellaza.Net.Config;

namespace Sellaza.Net.Connector
{
    public class UdpBroadcastConnector : IConnector, ISendTarget
    {
        private static ILog _log = LogManager.GetLog(typeof (UdpBroadcastConnector));

        internal readonly IUdpBroadcastConfig Config;
        private Action<NetEvent> _eventHandler;
        private UdpClient _client;

        public UdpBroadcastConnector(IUdpBroadcastConfig config, Action<NetEvent> eventHandler)
        {
            Config = config;
            _eventHandler = eventHandler;
        }


        public async Task Run(CancellationToken ct)
        {
            // Every attempt, including the first, starts only after this two-second Wait on the
            // token yields false, which spaces out retries after a failure; a true result ends
            // Run.
            while(!await ct.Wait(2000))
                try
                {
                    // Without a configured local endpoint the socket binds to any address on port
                    // 0, so the operating system picks the port.
                    using (var client = new UdpClient(Config.LocalEndPoint ?? new IPEndPoint(IPAddress.Any, 0)))
                    {
                        _log.Debug("UdpClient Created to " + Config.LocalEndPoint);
                        _eventHandler(new NetEvent(EventType.Connecting));

                        // Closing the socket on cancellation makes a pending ReceiveAsync throw,
                        // and the cancellation filter below then reports Stopped instead of
                        // Disconnected.
                        ct.Register(client.Close);

                        client.EnableBroadcast = true;
                        // DontRoute keeps broadcasts on directly attached networks and bypasses
                        // the routing tables.
                        client.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.DontRoute, 1);

                        // The socket is stored only after its options are set, so Send never uses
                        // a socket that is not fully set up.
                        _client = client;
                        _eventHandler(new NetEvent(EventType.Connected));

                        while(!ct.IsCancellationRequested)
                        {
                            var r = await client.ReceiveAsync();

                            _eventHandler(new NetEvent(r.Buffer, r.RemoteEndPoint));
                        }
                    }
                }
                catch (Exception) when (ct.IsCancellationRequested)
                {
                    // Any exception raised once cancellation is requested counts as a deliberate
                    // stop, not a dropped link.
                    _log.Debug("Disconnected due to cancellation");
                    _eventHandler(new NetEvent(EventType.Stopped));
                }
                catch (Exception ex)
                {
                    // Other failures, such as a bind or receive error, report Disconnected, and
                    // the loop retries after the next wait.
                    _log.Trace("Disconnected due to exception {0}", ex);
                    _eventHandler(new NetEvent(EventType.Disconnected));
                }
                finally
                {
                    // The field is cleared on every exit, so Send reports not-connected between
                    // attempts instead of using a closed socket.
                    _client = null;
                }
        }

        public async Task<bool> Send(byte[] data, CancellationToken? ct = null)
        {
            // Reading the field once keeps Run from clearing it between the null check and the
            // send.
            var client = _client;
            if (client == null)
            {
                _log.Debug("Not sending: not connected");
                return false;
            }

            try
            {
                _log.Trace("Sending {0} bytes", data.Length);
                // Send errors are logged and returned as false rather than thrown, so callers only
                // see the boolean.
                await client.SendAsync(data, data.Length, Config.RemoteEndPoint);
                return true;
            }
            catch (Exception)
            {
                _log.Warn("Send failed");
                return false;
            }
        }
    }
}
