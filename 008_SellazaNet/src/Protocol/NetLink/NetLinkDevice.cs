/*
 * Drives a NetLink device over a UDP unicast Connection whose replies are parsed by
 * NetLinkDecoder. Public methods only enqueue command strings; a worker thread created in
 * ConnectDevice sends at most one queued command per ct.Wait(2000) pass. When the start, stop or
 * config-request command is sent, a 500 ms timer is armed. The timer re-queues that command until
 * NetLinkNewMessage, fed by decoded replies, sets the matching flag. Commands without a reply
 * check are simply queued RepeatCount times.
 */
using Sellaza.Job;
using Sellaza.Net.Config;
using Sellaza.Net.Connector;
using Sellaza.Log;
using System;
using System.Collections.Concurrent;
using System.Linq;
using System.Net;
using System.Threading;
using System.Threading.Tasks;
using System.Timers;
using Timer = System.Timers.Timer;

namespace Sellaza.Net.Protocol.NetLink
{
    public class NetLinkDevice
    {
        static ILog _log = LogManager.GetLog(typeof(NetLinkDevice));

        /// <summary>
        /// Number of copies queued for commands whose effect is never confirmed.
        /// </summary>
        private const int RepeatCount = 3;
        /// <summary>
        /// Set by ConnectDevice and stopped by DisconnectDevice.
        /// </summary>
        private IWorker _worker;
        /// <summary>
        /// Each timer fires every 500 ms and re-queues its command, unless a copy still waits, until
        /// the matching flag shows it took effect.
        /// </summary>
        private readonly Timer _dataStartedTimer;
        private readonly Timer _dataStopedTimer;
        private readonly Timer _configTimer;
        /// <summary>
        /// Filled by the public methods and the timers and drained in FIFO order by Run, one
        /// command per pass.
        /// </summary>
        private readonly ConcurrentQueue<string> _commandQueue;
        private bool _isDataStarted = false;
        private bool _isDataStoped = false;
        private bool _isConfigReceived = false;
        
        private Connection Connection { get; set; }
        public NetLinkDecoder Decoder { get; set; }
        private NetLinkEncoder Encoder { get; set; }

        public NetLinkDevice(IPEndPoint localEndPoint, IPEndPoint remoteEndPoint)
        {
            Connection = new Connection(new NetlinkUdpUnicastConfig(localEndPoint, remoteEndPoint));
            Decoder = new NetLinkDecoder(Connection);
            Encoder = new NetLinkEncoder();

            _commandQueue = new ConcurrentQueue<string>();

            // System.Timers.Timer starts disabled; each timer is enabled only when Run sends the
            // matching command.
            _dataStartedTimer = new Timer(500);
            _dataStartedTimer.Elapsed += StartedTimerElapsed;
            _dataStopedTimer = new Timer(500);
            _dataStopedTimer.Elapsed += StopedTimerElapsed;
            _configTimer = new Timer(500);
            _configTimer.Elapsed += ConfigTimerElapsed;
        }

		private void StartedTimerElapsed(object sender, ElapsedEventArgs e)
		{
		    if (_isDataStarted)
		    {
		        _dataStartedTimer.Enabled = false;
		        return;
		    }
		    // The timer ticks about four times per 2000 ms send pass, so without this check copies
		    // of the command would pile up in the queue.
		    if (!_commandQueue.Contains(Encoder.StartDataCommand))
		        _commandQueue.Enqueue(Encoder.StartDataCommand);
		}

		private void StopedTimerElapsed(object sender, ElapsedEventArgs e)
		{
			// Run sets this flag when it sends the stop command, so the next tick normally
			// disables the timer. The command is re-queued only if a data message has cleared the
			// flag in between.
			if (_isDataStoped)
			{
				_dataStopedTimer.Enabled = false;
				return;
			}
			if (!_commandQueue.Contains(Encoder.StopDataCommand))
				_commandQueue.Enqueue(Encoder.StopDataCommand);
		}

		private void ConfigTimerElapsed(object sender, ElapsedEventArgs e)
        {
            if (_isConfigReceived)
            {
                _configTimer.Enabled = false;
                return;
            }
            if (!_commandQueue.Contains(Encoder.ConfiqRequestCommand))
                _commandQueue.Enqueue(Encoder.ConfiqRequestCommand);
        }

        /// <summary>
        /// Any data message counts as data started and not stopped; any other message counts as the
        /// config reply.
        /// </summary>
        private void NetLinkNewMessage(object sender, INetLinkMessage msg)
        {
            if (msg.IsDataMessage)
            {
                _isDataStarted = true;
                _isDataStoped = false;
            }
            else
                _isConfigReceived = true;
        }

        private async Task Run(CancellationToken ct)
        {
            while (!await ct.Wait(2000))
            {
                try
                {
                    if (_commandQueue.TryDequeue(out var command))
                    {
                        // Commands are compared by text, so a queued SetTx5 command (same text as
                        // StartDataCommand) also arms the start timer.
                        if (command == Encoder.StartDataCommand)
                        {
                            _dataStartedTimer.Enabled = true;
                            _isDataStarted = false;
                        }
                        if (command == Encoder.ConfiqRequestCommand)
                        {
                            _configTimer.Enabled = true;
                            _isConfigReceived = false;
                        }
                        if (command == Encoder.StopDataCommand)
                        {
                            _dataStopedTimer.Enabled = true;
                            _isDataStoped = true;
                        }
                        // Sent only after the flag is reset, so a reply arriving right after the
                        // send cannot be overwritten by the reset.
                        Connection.Send(command);
                    }
                }
                catch (Exception) when (ct.IsCancellationRequested)
                {
                    _log.Debug("Disconnected due to cancellation");
                }
                catch (Exception ex)
                {
                    // The command was already dequeued, so it is lost unless one of the timers
                    // re-queues it.
                    _log.Trace("Disconnected due to exception {0}", ex);
                }
            }
        }

        /// <summary>
        /// The decoder is subscribed before the worker starts, so replies to the first command sent
        /// are seen.
        /// </summary>
        public void ConnectDevice()
        {
            Connection.Start();
            Decoder.Data += NetLinkNewMessage;
            _worker = Worker.CreateThread(Run);
            _worker.Start();
        }

        public void DisconnectDevice()
        {
            // Sent at once, and waited for (off the caller's thread), as the worker and the
            // connection stop straight afterwards.
            Task.Run(() => Connection.Send(Encoder.StopDataCommand)).Wait();

            Decoder.Data -= NetLinkNewMessage;
            _worker.Stop();
            Connection.Stop();
        }

        /// <summary>
        /// Queued once; after it is sent, the start timer repeats it until data arrives.
        /// </summary>
        public void StartData()
        {
            _commandQueue.Enqueue(Encoder.StartDataCommand);
        }

        public void StopData()
        {
            _commandQueue.Enqueue(Encoder.StopDataCommand);
        }

        public void GetConfig()
        {
            _commandQueue.Enqueue(Encoder.ConfiqRequestCommand);
        }

        /// <summary>
        /// The string is sent unchanged, three times, with no check that the device applied it.
        /// </summary>
        public void SetConfig(string config)
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(config);
            }
        }

        /// <summary>
        /// Queues nine commands: the IP, subnet and router commands in that order, three times
        /// over. At one command per pass this takes nine passes.
        /// </summary>
        public void ChangeIpAddress(IPAddress ip, int port)
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.GetChangeIpCommand(ip, port));
                _commandQueue.Enqueue(Encoder.ChangeSubnetCommand);
                _commandQueue.Enqueue(Encoder.GetChangeRouterIpCommand(ip));
            }
        }

        public void StoreLastTxMode()
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.StoreLastTxModeCommand);
            }
        }

        public void StartIntegration()
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.StartIntegrationCommand);
            }
        }

        public void SetTx1()
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.SetTx1Command);
            }
        }

        public void SetTx2()
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.SetTx2Command);
            }
        }

        public void SetTx3()
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.SetTx3Command);
            }
        }

        public void SetTx4()
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.SetTx4Command);
            }
        }

        public void SetTx5()
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.SetTx5Command);
            }
        }

        public void SetTx6()
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.SetTx6Command);
            }
        }

        public void SetTx7()
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.SetTx7Command);
            }
        }

        public void SetTx8()
        {
            for (int i = 0; i < RepeatCount; i++)
            {
                _commandQueue.Enqueue(Encoder.SetTx8Command);
            }
        }
    }
}
