/*
 * Joins a UDP multicast group and keeps rejoining until cancelled, forwarding each received
 * datagram and each state change to the handler. The group address comes from the remote endpoint,
 * which is also where Send transmits, while the socket binds to the local endpoint. Run stores the
 * socket in _client only after the join succeeds. Send copies that field and returns false when no
 * attempt is connected or when the send fails.
 */
using System;
using System.Net.Sockets;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Job;
using Sellaza.Log;
using Sellaza.Net.Config;

namespace Sellaza.Net.Connector
{
    public class UdpMulticastConnector : IConnector, ISendTarget
    {
        private static ILog _log = LogManager.GetLog(typeof (UdpMulticastConnector));

        private IUdpMulticastConfig _config;
        private Action<NetEvent> _eventHandler;
        private UdpClient _client;

        public UdpMulticastConnector(IUdpMulticastConfig config, Action<NetEvent> eventHandler)
        {
            _config = config;
            _eventHandler = eventHandler;
        }


        public async Task Run(CancellationToken ct)
        {
            // Each attempt waits two seconds on the token first, so a failed join or bind is
            // retried at that pace until the Wait yields true.
            while(!await ct.Wait(2000))
                try
                {
                    // The socket is created unbound so that address reuse can be enabled before
                    // Bind, because the reuse options must be set before the socket is bound.
                    using (var client = new UdpClient())
                    {
                        // Closing on cancellation breaks a pending ReceiveAsync, so a stop lands
                        // in the cancellation catch and raises Stopped.
                        ct.Register(client.Close);

                        _eventHandler(new NetEvent(EventType.Connecting));

                        // Together with ExclusiveAddressUse turned off, this lets other sockets on
                        // the host bind the same port and receive the same group traffic.
                        client.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
                        client.ExclusiveAddressUse = false;
                        client.Client.Bind(_config.LocalEndPoint);

                        // If the join fails, the exception skips the Connected event and the catch
                        // below reports Disconnected.
                        client.JoinMulticastGroup(_config.RemoteEndPoint.Address);
                        _log.Info("Connected to multicast group {0}", _config.RemoteEndPoint.Address);

                        // The socket is stored only after the bind and the group join succeed, so
                        // Send never transmits from a socket that is not in the group.
                        _client = client;
                        _eventHandler(new NetEvent(EventType.Connected));

                        while(!ct.IsCancellationRequested)
                        {
                            var r = await client.ReceiveAsync();
                            _log.Trace("Received {0} bytes", r.Buffer.Length);
                            _eventHandler(new NetEvent(r.Buffer, r.RemoteEndPoint));
                        }
                    }
                }
                catch (Exception) when (ct.IsCancellationRequested)
                {
                    _log.Debug("Disconnected due to cancellation");
                    _eventHandler(new NetEvent(EventType.Stopped));
                }
                catch (Exception ex)
                {
                    // The full exception is logged only at trace level, and the loop then retries
                    // after the next wait.
                    _log.Trace("Disconnected due to exception {0}", ex);
                    _eventHandler(new NetEvent(EventType.Disconnected));
                }
                finally
                {
                    // Clearing the field on every exit makes Send return false until the next
                    // attempt connects.
                    _client = null;
                }
        }

        public async Task<bool> Send(byte[] data, CancellationToken? ct = null)
        {
            // Copying the field once guards against Run nulling it between the check and the send.
            var client = _client;
            if (client == null)
            {
                _log.Info("Not sending: not connected");
                return false;
            }

            try
            {
                _log.Trace("Sending {0} bytes", data.Length);
                // Datagrams go to the group endpoint, and failures are logged and returned as
                // false, not thrown.
                await client.SendAsync(data, data.Length, _config.RemoteEndPoint);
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
