/*
 * Broadcasts over UDP on every active IPv4 network adapter at once. Each pass of Run, gated by
 * ct.Wait(2000), enumerates the adapters, builds one UdpBroadcastConnector per adapter that is up
 * and has an IPv4 unicast address, and runs them all together until each one ends. Adapters that
 * appear or vanish are therefore picked up only on the next pass. Send fans the data out to the
 * connectors of the latest pass.
 */
using Sellaza.Job;
using Sellaza.Net.Config;
using Sellaza.Log;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Net.Connector
{
    class UdpBroadcastToAllAdaptersConnector : IConnector
    {
        static ILog _log = LogManager.GetLog(typeof(UdpBroadcastToAllAdaptersConnector));

        /// <summary>
        /// Supplies the remote endpoint and the local port shared by all adapters; its local
        /// address is replaced per adapter.
        /// </summary>
        private IUdpBroadcastToAllAdaptersConfig _config;
        private Action<NetEvent> _eventHandler;
        private UdpClient[] _clients;
        private UdpBroadcastConnector[] _udpBroadcastConnectors;

        public UdpBroadcastToAllAdaptersConnector(IUdpBroadcastToAllAdaptersConfig config, Action<NetEvent> eventHandler)
        {
            _config = config;
            _eventHandler = eventHandler;
        }

        public async Task Run(CancellationToken ct)
        {
            // The loop continues while ct.Wait(2000) returns false; each pass builds a fresh set
            // of connectors.
            while (!await ct.Wait(2000))
            {
                try
                {
                    // Replaces the array used by Send; Send returns false if called before the
                    // first build, while the field is still null.
                    _udpBroadcastConnectors = GetConnectors().ToArray();
                    _log.Debug($"{_udpBroadcastConnectors.Length} UdpBroadcastConnector Connector Created");
                    // WhenAll completes only after every connector's Run has ended; a fault in any
                    // of them surfaces here once all are done.
                    await Task.WhenAll(_udpBroadcastConnectors.Select(x => x.Run(ct)).ToArray());
                }
                catch (Exception) when (ct.IsCancellationRequested)
                {
                    _log.Debug("Disconnected due to cancellation");
                    _eventHandler(new NetEvent( EventType.Stopped));
                }
                catch (Exception ex)
                {
                    _log.Trace("Disconnected due to exception {0} {1}",ex.InnerException, ex.Message);
                    // A non-cancellation failure reports Disconnected, and the loop retries on its
                    // next pass.
                    _eventHandler(new NetEvent(EventType.Disconnected));
                }
            }
        }

        /// <summary>
        /// A lazy iterator; the ToArray call in Run forces the adapter scan at that moment.
        /// </summary>
        IEnumerable<UdpBroadcastConnector> GetConnectors()
        {
            NetworkInterface[] adapters = NetworkInterface.GetAllNetworkInterfaces();

            foreach (NetworkInterface adapter in adapters)
            {
                if (adapter.OperationalStatus == OperationalStatus.Up && adapter.Supports(NetworkInterfaceComponent.IPv4))
                {
                    var properties = adapter.GetIPProperties();

                    // Missing IPv4 properties are only logged; the adapter is still used if it has
                    // an IPv4 unicast address.
                    if (properties.GetIPv4Properties() == null)
                    {
                        _log.Warn("No IPv4 information is available for this interface.");
                    }

                    // Takes the first IPv4 unicast address; an adapter without one is
                    // skipped.
                    var address = properties.UnicastAddresses.FirstOrDefault(x => x.Address.AddressFamily == AddressFamily.InterNetwork)?.Address;
                    if (address == null)
                    {
                        continue;
                    }

                    // A new IPEndPoint is built so that setting its Address below does not change
                    // the shared _config.LocalEndPoint. Each adapter gets its own address with the
                    // configured port.
                    var config = new UdpBroadcastConfig
                    {
                        LocalEndPoint = new IPEndPoint(_config.LocalEndPoint.Address, _config.LocalEndPoint.Port),
                        RemoteEndPoint = _config.RemoteEndPoint
                    };
                    config.LocalEndPoint.Address = address;

                    var connector = new UdpBroadcastConnector(config, _eventHandler);
                    yield return connector;
                }
            }
        }

        public async Task<bool> Send(byte[] data, CancellationToken? ct)
        {
			 // A failed adapter is logged and skipped, and the result is true once the
			 // connectors have been built.
			 var connectors = _udpBroadcastConnectors;
			 // Working on the local copy keeps one array for the whole loop even if Run replaces
			 // the field in the meantime.
			 if (connectors == null)
			 {
			     return false;
			 }
			 foreach (var connector in connectors)
            {
                try
                {
                    _log.Trace($"Sending data to {connector.Config.LocalEndPoint}");
                    await connector.Send(data, ct);
                }
                catch (Exception)
                {
                    _log.Warn("Send failed for {0}", connector);
                }
            }
            return true;
        }
    }
}
