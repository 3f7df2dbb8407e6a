/*
 * DataConverter passes a source's values through to its own Data event. It subscribes to the
 * source only when its first handler is added and unsubscribes when the last handler is removed,
 * so an idle chain holds no upstream subscription. Subclasses turn each input into zero or more
 * outputs by calling OnData. InternalSource lets code push values into a converter chain by hand.
 */
using System;

namespace Sellaza.Net.Protocol
{
    /// <summary>
    /// Data Converter
    /// </summary>
    /// <typeparam name="TIn">Type off input data</typeparam>
    /// <typeparam name="TOut">Type of output data</typeparam>
    public abstract class DataConverter<TIn, TOut> : IDataSource<TOut>
    {
        protected abstract void DataReceived(object sender, TIn e);
        protected IDataSource<TIn> Source { get; private set; }
        object _eventLock = new object();

        public DataConverter(IDataSource<TIn> source)
        {
            Source = source;
        }

        protected void OnData(TOut e)
        {
            _data?.Invoke(this, e);
        }

        public event EventHandler<TOut> Data
        {
            add
            {
                lock (_eventLock)
                {
                    // With no source, the handler is silently not added.
                    if (Source == null)
                        return;

                    // This check runs before the handler is added, so the source subscription is
                    // made only for the first handler.
                    if (_data == null)
                        Source.Data += DataReceived;

                    _data += value;
                }
            }
            remove
            {
                lock (_eventLock)
                {
                    _data -= value;
                    if (_data == null)
                    {
                        Source.Data -= DataReceived;
                    }
                }
            }
        }

        private event EventHandler<TOut> _data;
    }

    public class InternalSource<T> : IDataSource<T>
    {
        public event EventHandler<T> Data;

        public void InjectData(T data)
        {
            Data?.Invoke(this, data);
        }
    }



}
