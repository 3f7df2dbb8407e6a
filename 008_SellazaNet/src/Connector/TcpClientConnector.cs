/*
 * Keeps an outgoing TCP connection alive by reconnecting in a loop until the token is cancelled.
 * Each pass binds a new TcpClient to the configured local endpoint and connects it to the remote
 * endpoint. On success, the socket is handed to a TcpClientHandlerConnector, which reads until the
 * connection ends; the loop then reports Disconnected and tries again. Send reaches the network
 * only while such a handler exists, and Stopped is reported once the loop ends.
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
    public class TcpClientConnector: IConnector
    {
        private static ILog _log = LogManager.GetLog(typeof(TcpClientConnector));
        /// <summary>
        /// Handler for the live connection; null before the first connect and between connections,
        /// which is how Send knows whether anything can be written.
        /// </summary>
        private TcpClientHandlerConnector _client;
        private readonly ITcpClientConfig _config;
        private readonly Action<NetEvent> _eventHandler;

        public TcpClientConnector(ITcpClientConfig config, Action<NetEvent> eventHandler)
        {
            _config = config;
            _eventHandler = eventHandler;
        }
        /// <summary>
        /// Returns a completed false task when no connection is up, so callers never block waiting
        /// for a reconnect.
        /// </summary>
        public Task<bool> Send(byte[] data, CancellationToken? ct = null)
        {
            return _client?.Send(data, ct)?? Task.FromResult(false);
        }

        public async Task Run(CancellationToken ct)
        {
            // WaitOne(1000) returns true as soon as the token is cancelled, ending the loop;
            // otherwise it times out after one second, so every attempt, including the first, is
            // preceded by a one-second pause.
            while (!ct.WaitHandle.WaitOne(1000))
            {
                _eventHandler(new NetEvent(EventType.Connecting));

                // The using block disposes the socket after every attempt, whether the connect
                // fails (continue leaves the block) or the handler's Run returns.
                using (var client = new TcpClient(_config.LocalEndPoint))
                {
                    // Turning off Nagle's algorithm sends small writes immediately instead of
                    // coalescing them.
                    client.NoDelay = true;
                    try
                    {
                        await client.ConnectAsync(_config.RemoteEndPoint.Address, _config.RemoteEndPoint.Port);
                    }
                    catch (Exception ex)
                    {
                        _log.Info("Connection attemp ended in exception", ex);
                        _eventHandler(new NetEvent(EventType.ConnectionFailed));
                        // After a failed connect only ConnectionFailed is reported; the
                        // Disconnected event after the using block is skipped.
                        continue;
                    }

                    _eventHandler(new NetEvent(EventType.Connected));

                    // Assigned before Run is awaited, so Send can write while the handler is
                    // reading.
                    _client = new TcpClientHandlerConnector(client, _eventHandler);
                    _log.Debug("Connection established");
                    try
                    {
                        await _client.Run(ct);
                    }
                    catch (Exception e)
                    {
                        _log.Warn("Client handler leaked exception", e);
                    }
                    finally
                    {
                        _log.Debug("Connection ended");
                        // Cleared in finally so Send falls back to returning false as soon as this
                        // connection is gone, even if Run threw.
                        _client = null;
                    }
                }
                _eventHandler(new NetEvent(EventType.Disconnected));
            }
            _eventHandler(new NetEvent(EventType.Stopped));
        }
    }
}
