/*
 * Formats an entry as a single line of level, formatted type name and message, then passes the
 * text to the text handler.
 */
using Sellaza.Log.TypeFormatter;

namespace Sellaza.Log.LogFormatter
{
    public class OneLineLogFormatter : ILogEntryHandler
    {
        private readonly ITypeNameFormatter _typeNameFormatter;
        private readonly ILogTextHandler _textHandler;

        public OneLineLogFormatter(ILogTextHandler textHandler, ITypeNameFormatter typeNameFormatter)
        {
            _typeNameFormatter = typeNameFormatter;
            _textHandler = textHandler;
        }

        public void Handle(LogEntry entry)
        {
            // The level and type are built into the format string before the args are applied.
            // Info from Foo.Bar with "x={0}" and 5 gives "[Info] Foo.Bar: x=5".
            string text = string.Format($"[{entry.Level}] {_typeNameFormatter.FormatTypeName(entry.Type)}: {entry.Message}", entry.Args);
            
            _textHandler.Handle(text);
        }
    }
}
