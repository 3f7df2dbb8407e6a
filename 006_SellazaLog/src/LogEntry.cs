/*
 * Holds one log call: its level, source type, format message and arguments. Handlers format the
 * message later.
 */
using System;

namespace Sellaza.Log
{
    public class LogEntry
    {
        public Level Level { get; }
        public Type Type { get; }
        public string Message { get; }
        public object[] Args { get; }

        public LogEntry(Level level, Type type, string message, object[] args)
        {
            Level = level;
            Type = type;
            Message = message;
            Args = args;
        }
    }
}
