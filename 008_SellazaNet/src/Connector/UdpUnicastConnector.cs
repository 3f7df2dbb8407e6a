/*
 * Exchanges UDP datagrams between a configured local endpoint and one remote endpoint, reopening
 * the socket until cancelled. It raises no Connecting event: Connected follows as soon as the
 * socket is bound. Received datagrams reach the handler along with their sender. Send returns
 * false while no socket is open or when sending fails.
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
    public class UdpUnicastConnector : IConnector, ISendTarget
    {
        private static ILog _log = LogManager.GetLog(typeof (UdpUnicastConnector));

        private IUdpUnicastConfig _config;
        private Action<NetEvent> _eventHandler;
        private UdpClient _client;

        public UdpUnicastConnector(IUdpUnicastConfig config, Action<NetEvent> eventHandler)
        {
            _config = config;
            _eventHandler = eventHandler;
        }


        public async Task Run(CancellationToken ct)
        {
            // Every attempt, including the first, starts only after this two-second Wait on the
            // token yields false, which spaces out rebinds after a failure.
            while(!await ct.Wait(2000))
                try
                {
                    // Binding happens in the constructor, so a local endpoint that is already in
                    // use throws here and is reported as Disconnected.
                    using (var client = new UdpClient(_config.LocalEndPoint))
                    {
                        // Closing on cancellation makes the pending ReceiveAsync throw, which the
                        // filtered catch reports as Stopped.
                        ct.Register(client.Close);
                        // The socket is stored before Connected is raised, so a handler reacting
                        // to that event can already send.
                        _client = client;

                        _eventHandler(new NetEvent(EventType.Connected));

                        while(!ct.IsCancellationRequested)
                        {
                            var r = await client.ReceiveAsync();

                            // Datagrams from any sender are delivered, not only those from the
                            // remote endpoint.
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
                    // Any other failure reports Disconnected and leads to a retry after the next
                    // wait.
                    _log.Trace("Disconnected due to exception {0}", ex);
                    _eventHandler(new NetEvent(EventType.Disconnected));
                }
                finally
                {
                    // Clearing the field on every exit makes Send return false between attempts.
                    _client = null;
                }
        }

        public async Task<bool> Send(byte[] data, CancellationToken? ct = null)
        {
            // Reading the field once keeps a concurrent reset by Run from causing a null
            // dereference.
            var client = _client;
            if (client == null)
            {
                _log.Info("Not sending: not connected");
                return false;
            }

            try
            {
                _log.Trace("Sending {0} bytes", data.Length);
                // Failures are logged and returned as false rather than thrown.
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
