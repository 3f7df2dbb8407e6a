/*
 * Publishes values of type T to subscribers through one event.
 */
using System;

namespace Sellaza.Net
{
    public interface IDataSource<T>
    {
        event EventHandler<T> Data;
    }
}
