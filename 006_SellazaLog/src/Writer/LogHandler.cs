/*
 * Subscribes to LogManager.NewEntry when constructed and forwards each entry to the wrapped
 * handler.
 */
namespace Sellaza.Log.Writer
{
    public class LogHandler
    {
        private readonly ILogEntryHandler _logEntryHandler;

        public LogHandler(ILogEntryHandler logEntryHandler)
        {
            _logEntryHandler = logEntryHandler;
            // The static event holds a reference, keeping this instance alive after the caller
            // drops it.
            LogManager.NewEntry += LogManagerOnNewEntry;
        }

        private void LogManagerOnNewEntry(LogEntry entry)
        {
            _logEntryHandler.Handle(entry);
        }
    }
}
