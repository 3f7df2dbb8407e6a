/*
 * Contract for receiving one structured log entry; level filters and formatters implement it.
 */
namespace Sellaza.Log
{
    public interface ILogEntryHandler
    {
        void Handle(LogEntry entry);
    }
}
