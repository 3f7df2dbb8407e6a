/*
 * Builds a header of level and formatted type name, then the formatted message, with each of its
 * lines indented two spaces. It passes that block to the text handler.
 */
using Sellaza.Log.TypeFormatter;

namespace Sellaza.Log.LogFormatter
{
    public class MultiLineLogFormatter : ILogEntryHandler
    {
        private readonly ITypeNameFormatter _typeNameFormatter;
        private readonly ILogTextHandler _textHandler;

        public MultiLineLogFormatter(ILogTextHandler textHandler, ITypeNameFormatter typeNameFormatter)
        {
            _typeNameFormatter = typeNameFormatter;
            _textHandler = textHandler;
        }

        public void Handle(LogEntry entry)
        {
            // Example: Warn from Foo with "a\nb" gives "[Warn] Foo\n  a\n  b\n". Only "\n" is
            // replaced, so a "\r" stays before it.
            var text = $"[{entry.Level}] {_typeNameFormatter.FormatTypeName(entry.Type)}" +
                       "\n  " + string.Format(entry.Message, entry.Args).Replace("\n", "\n  ") + "\n";

            _textHandler.Handle(text);
        }
    }
}
