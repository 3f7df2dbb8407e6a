using System;
using Sellaza.Log.Filter;
using Sellaza.Log.LogFormatter;
using Sellaza.Log.TypeFormatter;
using Sellaza.Log.Writer;

namespace Sellaza.Log
{
    /// <summary>
    /// Static class for creating logs and registering its handler.
    /// </summary>
    public static class LogManager
    {
        /// <summary>
        /// Gets the log object for specific type.
        /// The type is needed for limiting the verbosity for different log sources.
        /// </summary>
        public static ILog GetLog(Type type)
        {
            return new Proxy(type);
        }

        public delegate void LogEntryHandler(LogEntry entry);

        /// <summary>
        /// when a new log entry is created.
        /// </summary>
        public static event LogEntryHandler NewEntry;

        internal static void Log(Level level, Type type, string message, params object[] args)
        {
            // With no handler registered the entry is dropped; handlers run synchronously in
            // registration order, and an exception stops later ones.
            NewEntry?.Invoke(new LogEntry(level, type, message, args));
        }

        public static void RegisterLogHandler(ILogEntryHandler logEntryHandler)
        {
            // Registering the same handler twice makes it receive every entry twice.
            NewEntry += logEntryHandler.Handle;
        }

        public static void EnableDebugLog(Level maxLevel = Level.Debug)
        {
            // Passes entries up to and including maxLevel, formatted on one line, to the debug
            // writer.
            RegisterLogHandler(new LevelLogFilter(new OneLineLogFormatter(new DebugLogWriter(), new FullNameTypeFormatter()), maxLevel));
        }
    }
}
