/*
 * Keeps a table of hosts seen in presence packets, keyed by host name. The constructor wires
 * Connection, MessageFilter and PbMuPresenceDecoder into a chain and then starts the connection.
 * Each decoded packet adds or refreshes its host, then evicts hosts not seen for over a minute.
 * Eviction runs only when a packet arrives, so stale entries stay listed while no packets come in.
 */
using Sellaza.Log;
using Sellaza.Net.Protocol;
using Sellaza.Net.Protocol.PbMuPresence;
using System;
using System.Collections.Concurrent;
using System.Linq;
using System.Net;

namespace Sellaza.Net.Service
{
    /// <summary>
    /// Can be used to listen to mu presence broadcasts.
    /// 
    /// Because the listener will remove items that were not seen for one minute
    /// you can observe state transistions between listening and not listening to hosts.
    /// 
    /// SID: 1F38F41F-AF9D-46C8-9861-60E54F213CCC
    /// </summary>
    public class PbMuPresenceListener : IDisposable
    {
        private readonly Connection _connection;
        private readonly PbMuPresenceDecoder _decoder;
        private ConcurrentDictionary<string, HostItem> _hosts = new ConcurrentDictionary<string, HostItem>();

        static readonly ILog _log = LogManager.GetLog(typeof(PbMuPresenceListener));
        public PbMuPresenceListener()
        {
            _connection = new Connection(new PbMuPresenceConfig());
            _decoder = new PbMuPresenceDecoder(new MessageFilter(_connection));
            // Adding this handler is what makes the decoder and the filter subscribe upstream. It
            // comes before Start so that the first packets are delivered.
            _decoder.Data += DecoderOnData;
            _connection.Start();
        }

        private void DecoderOnData(object sender, PbMuPresenceMessage e)
        {
            _log.Trace("Detected new machine {0} {1}:{2}", e.HostName, e.IPAddress, e.Domain);

            _hosts.AddOrUpdate(e.HostName, s =>
            {
                _log.Trace("New Host {0}", e.HostName);
                return new HostItem(e);
            }, (s, i) => { return i.Refresh(e); });

            // ConcurrentDictionary allows entries to be removed while this enumeration runs.
            foreach (var timedOut in _hosts.Where(h => h.Value.LastSeen < DateTime.Now.Subtract(TimeSpan.FromMinutes(1))))
            {
                HostItem item;
                _hosts.TryRemove(timedOut.Key, out item);
                _log.Trace("Removed host {0}", item);
            }

        }

        /// <summary>
        /// Returns a snapshot array, so later changes to the table do not alter it.
        /// </summary>
        public HostItem[] Hosts { get => _hosts.Values.ToArray(); }

        public void Dispose()
        {
            _connection.Stop();
        }

        public class HostItem
        {
            internal HostItem(PbMuPresenceMessage msg)
            {
                HostName = msg.HostName;
                Refresh(msg);
            }

            /// <summary>
            /// Returns this item so it can serve as the AddOrUpdate update result. The host name
            /// set at creation never changes.
            /// </summary>
            internal HostItem Refresh(PbMuPresenceMessage msg)
            {
                LastSeen = DateTime.Now;
                IpAddress = msg.IPAddress.ToString();
                Domain = msg.Domain;
                return this;
            }

            public string HostName { get; }
            public string IpAddress { get; private set; }
            public int Domain { get; private set; }
            public DateTime LastSeen { get; private set; }
        }
    }
}
