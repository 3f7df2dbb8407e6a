using System;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Sellaza.Job;
using Sellaza.Net.Config;
using Sellaza.Net.Connector;

namespace Sellaza.Net
{
    /// <summary>
    ///     A connection to a remote machine or process.
    /// </summary>
    public class Connection : IDataSource<NetEvent>
    {
        private IWorker<ConnectorJob> _worker;
        private ISendTarget _sendTarget;

        /// <summary>
        ///     Raised whenever a new event occured on the connection
        /// </summary>
        public event EventHandler<NetEvent> Data;

        protected void OnData(NetEvent data)
        {
            Data?.Invoke(this, data);
        }
        private readonly SemaphoreSlim _semaphore = new SemaphoreSlim(1);

        /// <summary>
        /// Creates a new connection that handles send and receive data in a bidirectional manner.
        /// </summary>
        /// <param name="config"></param>
        public Connection(IConfig config)
        {
            var job = new ConnectorJob(
                () => InternalProvideConnector(config)
                );
            _worker = Worker.Create(job);
            _sendTarget = job;
        }

        public async Task SetConfig(IConfig config)
        {
            try
            {
                _semaphore.Wait();
                if (_worker != null)
                    await _worker.Stop().ConfigureAwait(false);

                var job = new ConnectorJob(
                () => InternalProvideConnector(config)
                );
                _worker = Worker.Create(job);
                _sendTarget = job;
            }
            finally
            {
                _semaphore.Release();
            }
        }

        /// <summary>
        /// Sends new data to the remote endpoint; the task ends when the send has been done.
        /// </summary>
        /// <param name="data"></param>
        public Task<bool> Send(byte[] data)
        {
            try
            {
                _semaphore.Wait();
                return _sendTarget.Send(data, CancellationToken.None);
            }
            finally
            {
                _semaphore.Release();
            }
        }

        /// <summary>
        /// Encodes the given string as UTF8 bytes and sends it to the remote endpoint.
        /// </summary>
        /// <param name="v"></param>
        public Task<bool> Send(string v)
        {
            return Send(Encoding.UTF8.GetBytes(v));
        }

        private IConnector InternalProvideConnector(IConfig config)
        {
            if (config is ITcpServerConfig tcpServerConfig)
            {
                return new TcpServerConnector(tcpServerConfig, OnData);
            }
            else if (config is ITcpClientConfig tcpClientConfig)
            {
                return new TcpClientConnector(tcpClientConfig, OnData);

            }
            else if (config is IUdpUnicastConfig udpUnicastConfig)
            {
                return new UdpUnicastConnector(udpUnicastConfig, OnData);
            }
            else if (config is IUdpMulticastConfig udpMulticastConfig)
            {
                return new UdpMulticastConnector(udpMulticastConfig, OnData);
            }
            else if (config is IUdpBroadcastConfig udpBroadcastConfig)
            {
                return new UdpBroadcastConnector(udpBroadcastConfig, OnData);
            }
            else if (config is IUdpBroadcastToAllAdaptersConfig udpBroadcastToAllAdaptersConfig)
            {
                return new UdpBroadcastToAllAdaptersConnector(udpBroadcastToAllAdaptersConfig, OnData);
            }

            return null;
        }

        /// <summary>
        /// Starts the Connection. Does nothing if the connection is already running.
        /// </summary>
        /// <returns></returns>
        public async Task Start()
        {
            try
            {
                _semaphore.Wait();
                await _worker.Start().ConfigureAwait(false);
            }
            finally
            {
                _semaphore.Release();
            }
        }

        /// <summary>
        /// Restarts the Connection
        /// </summary>
        /// <returns></returns>
        public async Task Restart()
        {
            try
            {
                _semaphore.Wait();
                await _worker.Restart().ConfigureAwait(false);
            }
            finally
            {
                _semaphore.Release();
            }
        }

        /// <summary>
        /// Stops the connection. Merely pauses it, send and receive can be resumed with Start()
        /// </summary>
        /// <returns></returns>
        public async Task Stop()
        {
            try
            {
                _semaphore.Wait();
                await _worker.Stop().ConfigureAwait(false);
            }
            finally
            {
                _semaphore.Release();
            }
        }
    }

}
