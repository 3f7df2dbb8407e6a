/*
 * Runs one connector per job run and exposes it as the send target while it runs. Run builds the
 * connector from the factory, stores it for Send, and awaits it until it is cancelled or fails.
 * The finally block then clears the stored target, so Send returns false whenever no connector is
 * running.
 */
using Sellaza.Job;
using Sellaza.Log;
using Sellaza.Net.Connector;
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Sellaza.Net
{
    class ConnectorJob : IJob, ISendTarget
    {
        private static ILog _log = LogManager.GetLog(typeof(ConnectorJob));
        private Func<IConnector> _connectorFactory;
        private ISendTarget _sendTarget;

        public ConnectorJob(Func<IConnector> connectorFactory)
        {
            _connectorFactory = connectorFactory;
        }

        public async Task Run(CancellationToken ct)
        {
            try
            {
                // The factory is called on every Run, so each restart gets a fresh connector.
                var connector = _connectorFactory();

                if (connector == null)
                {
                    _log.Warn("Connector could not be created. Connection will not start.");
                    return;
                }

                _sendTarget = connector;
                _log.Debug("Connector created");
                await connector.Run(ct).ConfigureAwait(false);
            }
            catch (OperationCanceledException)
            {
                _log.Debug("Connector closed gracefully");
                // The finally block still runs after this return and clears the send target.
                return;
            }
            catch (Exception ex)
            {
                _log.Warn("Connector leaked exception", ex);
            }
            finally
            {
                _sendTarget = null;
                _log.Debug("ConnectorJob ended");
            }
        }

        public Task<bool> Send(byte[] data, CancellationToken? ct)
        {
            return _sendTarget?.Send(data, ct) ?? Task.FromResult(false);
        }
    }
}
