/*
 * Splits OSC packets into single messages. A packet starting with '/' goes to an inner
 * OscMessageDecoder through an InternalSource, and the decoded messages are raised from this
 * converter. A packet starting with '#' is read as a bundle: the padded "#bundle" string, an
 * eight-byte time tag, then elements each prefixed by a big-endian Int32 size. Each element is fed
 * back through DataReceived, so nested bundles unfold too. Malformed input is logged at debug
 * level, and the rest of the bundle is skipped.
 */
using Sellaza.Log;
using System;

namespace Sellaza.Net.Protocol.Osc
{
    public class OscBundleToMessageConverter : DataConverter<byte[], OscMessage>
    {

        private static ILog _log = LogManager.GetLog(typeof(OscBundleToMessageConverter));
        InternalSource<byte[]> _internalSource;
        OscMessageDecoder _messageDecoder;

        public OscBundleToMessageConverter(IDataSource<byte[]> source) : base(source)
        {
            _internalSource = new InternalSource<byte[]>();
            _messageDecoder = new OscMessageDecoder(_internalSource);
            // Forwards decoded messages as this converter's own output. Adding this handler also
            // makes the decoder subscribe to the internal source.
            _messageDecoder.Data += (s, d) =>
            {
                OnData(d);
            };
            
        }

        protected override void DataReceived(object sender, byte[] e)
        {
            if(e == null || e.Length == 0)
            {
                return;
            }

            if(e[0] == '#')
            {
                int byteOffset = 0;
                var bundleTag = e.AsOscString(byteOffset, ref byteOffset);
                if(bundleTag == null || bundleTag != "#bundle")
                {
                    _log.Debug("Bundle dropped, invalid bundle tag");
                    return;
                }
                var timeTag = e.AsOscTimeTag(byteOffset, ref byteOffset);
                if (!timeTag.HasValue)
                {
                    _log.Debug("Bundle dropped, invalid time tag");
                    return;
                }
                while (byteOffset < e.Length)
                {
                    if (e.Length - byteOffset < 4)
                    {
                        _log.Debug("Incomplete message size in bundle, stopped processing bundle");
                        return;
                    }
                    // The ref overload moves byteOffset past the size field, so it now points at
                    // the element body.
                    var msgSize = e.AsNetworkInt32(byteOffset, ref byteOffset);
                    if(msgSize <= 0)
                    {
                        _log.Debug("Message size is <= 0, stopped processing bundle");
                        return;
                    }
                    if (msgSize > e.Length - byteOffset)
                    {
                        _log.Debug("Message size exceeds bundle, stopped processing bundle");
                        return;
                    }
                    byte[] message = new byte[msgSize];
                    Array.Copy(e, byteOffset, message, 0, msgSize);
                    // because message is a sub bundle we actually call ourselves again.
                    DataReceived(sender, message);
                    // Skips past the element body once it has been handled. byteOffset is a local,
                    // so the recursive call does not move it.
                    byteOffset += msgSize;
                }
                return;
            }
            else if(e[0] == '/')
            {
                _internalSource.InjectData(e);
                return;
            }
            _log.Debug("Received invalid OSC message (no bundle, no message)");
        }
    }
}
