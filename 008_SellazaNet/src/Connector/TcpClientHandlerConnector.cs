/*
 * Services one already connected TcpClient, for both the client and the server connectors. Run
 * reports Connected, then reads until the peer closes, an error occurs or the token is cancelled.
 * Each read is forwarded as a data event carrying the remote endpoint, and Disconnected is
 * reported on every exit path because all exceptions are caught. Send writes raw bytes to the same
 * stream and reports failure as false rather than throwing.
 */
using System;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Job;
using Sellaza.Log;

namespace Sellaza.Net.Connector
{
    class TcpClientHandlerConnector : IConnector
    {
        private static ILog _log = LogManager.GetLog(typeof(TcpClientHandlerConnector));

        TcpClient _client;
        Action<NetEvent> _eventHandler;

        public TcpClientHandlerConnector(TcpClient client, Action<NetEvent> eventHandler)
        {
            _client = client;
            _eventHandler = eventHandler;
        }

        public async Task Run(CancellationToken ct)
        {
            _eventHandler(new NetEvent(EventType.Connected));

            // Closing the client on cancellation makes a read that is still pending end with an
            // exception, instead of waiting for data that may never come.
            ct.Register(() => { _client.Close(); });

            try
            {
                while(!ct.IsCancellationRequested)
                {
                    // A fresh buffer per read; each event gets its own array sized to the bytes
                    // actually read, e.g. a 100-byte read yields a 100-byte array. TCP keeps no
                    // message boundaries, so one event may hold part of a message or several
                    // messages.
                    byte[] readBuffer = new byte[8192];
                    var nbytes = await _client.GetStream().ReadAsync(readBuffer, 0, readBuffer.Length, ct);

                    // A zero-byte read means the peer has closed its side of the connection.
                    if (nbytes == 0)
                    {
                        _log.Info("Disconnected gracefully");
                        break;
                    }
                    var data = new byte[nbytes];
                    Array.Copy(readBuffer, data, nbytes );

                    _eventHandler(new NetEvent(data, _client.Client.RemoteEndPoint as IPEndPoint));
                }
            }
            catch (ObjectDisposedException ex) when (ct.IsCancellationRequested)
            {
                // Expected result of the Close in the cancellation callback above.
                _log.Info("Socket was disconnected by user request", ex);
            }
            catch (Exception ex) when(ct.IsCancellationRequested)
            {
                _log.Warn("Unexpected exception thrown when disconnect was requested {0}", ex);
            }
            catch (Exception e)
            {
                // Any error while not cancelling ends this connection; the Disconnected event
                // below still fires.
                _log.Error("Disconnect due to exception {0}", e);
            }

            _eventHandler(new NetEvent(EventType.Disconnected));
        }

        /// <summary>
        /// A missing client or a failed write (for example, on a closed socket) gives false. A null
        /// token becomes CancellationToken.None.
        /// </summary>
        public async Task<bool> Send(byte[] data, CancellationToken? ct)
        {
            try
            {
                var stream = _client?.GetStream();
                if (stream == null)
                    return false;

                await stream.WriteAsync(data, 0, data.Length, ct ?? CancellationToken.None);
                return true;
            }
            catch(Exception ex)
            {
                _log.Info("Sending threw exception {0}", ex);
                return false;
            }
        }
    }
}
