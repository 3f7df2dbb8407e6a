/*
 * Contract for deciding, by level and source type, whether to log a message.
 */
using System;

namespace Sellaza.Log.Filter
{
    public interface ILogFilter
    {
        bool ShouldLogMessage(Level level, Type type);
    }
}
