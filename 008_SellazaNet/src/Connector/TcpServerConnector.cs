/*
 * Accepts TCP clients on a local endpoint and runs each one through its own
 * TcpClientHandlerConnector, keyed by a small integer id. Events from each client pass through
 * OnEventData, which drops and disposes a client when it reports Disconnected and then forwards
 * every event to the outer handler. Send writes the same bytes to every connected client.
 * Cancelling stops the listener, which ends the accept loop, and the finally block disposes the
 * workers of all clients still registered.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Job;
using Sellaza.Log;
using Sellaza.Net.Config;

namespace Sellaza.Net.Connector
{
    public class TcpServerConnector: IConnector
    {
        static ILog _log = LogManager.GetLog(typeof(TcpServerConnector));

        private ITcpServerConfig _config;
        private Action<NetEvent> _eventHandler;

        /// <summary>
        /// Client id to worker map; null before Run creates it and after Run ends, and both Send
        /// and OnEventData tolerate that.
        /// </summary>
        private ConcurrentDictionary<int, IContextWorker<TcpClientHandlerConnector>> _clients;

        public TcpServerConnector(ITcpServerConfig config, Action<NetEvent> eventHandler)
        {
            _config = config;
            _eventHandler = eventHandler;
        }

        public async Task Run(CancellationToken ct)
        {
            var listener = new TcpListener(_config.LocalEndPoint);
            // Does not claim the listening port exclusively for this socket.
            listener.ExclusiveAddressUse = false;
            listener.Start();
            // Stopping the listener makes a pending AcceptTcpClientAsync throw, which is how
            // cancellation breaks out of the accept wait.
            ct.Register(() => { listener.Stop();  });

            _clients = new ConcurrentDictionary<int, IContextWorker<TcpClientHandlerConnector>>();
            
            try
            {
                while(!ct.IsCancellationRequested)
                {
                    TcpClient client;
                    try
                    {
                        client = await listener.AcceptTcpClientAsync().ConfigureAwait(false);
                        var activeClientIds = _clients.Keys;
                        // Picks the smallest non-negative id not in use: with ids 0, 1 and 3
                        // active, the new client gets 2. Ids freed by disconnected clients are
                        // reused.
                        var newClientId = Enumerable.Range(0, Int32.MaxValue).First(v => !activeClientIds.Contains(v));

                        // The lambda captures this client's id, so every event it raises is
                        // handled under the right key.
                        var connector = new TcpClientHandlerConnector(client, (NetEvent data) => { OnEventData(newClientId, data); });

                        _log.Info("New client connected");
                        _clients[newClientId] = Worker.BeginContext(connector);
                    }
                    catch (Exception ) when (ct.IsCancellationRequested)
                    {
                        // An accept failure caused by cancellation ends Run as cancelled. Other
                        // accept errors are not caught here and also end Run, with the finally
                        // block still cleaning up.
                        throw new OperationCanceledException(ct);
                    }
                }
            }
            finally
            {
                // The field is nulled before disposing, so OnEventData calls made meanwhile skip
                // removal and Send sees no clients.
                var copy = _clients;
                _clients = null;

                _log.Debug("Cleaning up clients");
                foreach (var client in copy)
                {
                    try
                    {
                        client.Value.Dispose();
                    }
                    catch (Exception e)
                    {
                        _log.Warn("Client handler leaked exception on close {0}", e);
                    }
                }
            }
        }

        /// <summary>
        /// TryRemove guarantees a client is disposed at most once even if Disconnected arrives more
        /// than once. The event is forwarded afterwards in every case, Disconnected included.
        /// </summary>
        private void OnEventData(int clientId, NetEvent data)
        {
            if (data.Status == EventType.Disconnected)
            {
                IContextWorker<TcpClientHandlerConnector> client;
                if (_clients?.TryRemove(clientId, out client) == true)
                {
                    client.Dispose();
                    _log.Debug("Client {0} removed", clientId);
                }
            }

            if (data.Status == EventType.Message)
                _log.Trace("Client {0} received {1} bytes", clientId, data.Data.Length);

            _eventHandler(data);
        }

        /// <summary>
        /// Sends to clients one after another, awaiting each. The result is false if any client
        /// returned false or threw, and true when there are no clients at all, including before
        /// Run.
        /// </summary>
        public async Task<bool> Send(byte[] data, CancellationToken? ct)
        {
            var allSuccessful = true;

            foreach (var clientInfo in _clients ?? Enumerable.Empty<KeyValuePair<int, IContextWorker<TcpClientHandlerConnector>>>())
            {
                try
                {
                    if (!await clientInfo.Value.Job.Send(data, ct))
                    {
                        allSuccessful = false;
                    }
                }
                catch (Exception e)
                {
                    _log.Warn("Client {0} failed to send a message", clientInfo.Key, e);
                    allSuccessful = false;
                }
            }
            return allSuccessful;
        }
    }
}
