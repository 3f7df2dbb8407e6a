/*
 * Wraps another entry handler and passes on only entries at or below a set level, so several
 * filters can sit in one chain.
 */
namespace Sellaza.Log.Filter
{
    public class LevelLogFilter : ILogEntryHandler
    {
        private readonly ILogEntryHandler _logEntryHandler;
        private readonly Level _level;

        public LevelLogFilter(ILogEntryHandler logEntryHandler, Level level)
        {
            _logEntryHandler = logEntryHandler;
            _level = level;
        }

        public void Handle(LogEntry entry)
        {
            // Compares the flag values as numbers: with Debug (16), entries from None to Debug
            // pass and Trace (32) is dropped.
            if (entry.Level <= _level)
            {
                _logEntryHandler.Handle(entry);
            }
        }
    }
}
