/*
 * Registers two handlers on the static LogManager, each a Warn-level filter over a formatter over
 * a Collector, then checks what log calls at three levels produce in both formats.
 */
using System;
using System.Collections.Generic;
using Sellaza.Log;
using Sellaza.Log.Filter;
using Sellaza.Log.LogFormatter;
using Sellaza.Log.TypeFormatter;
using Xunit;

namespace Sellaza.Tests
{
    public class LogTests
    {
        private class Collector : ILogTextHandler
        {
            public readonly List<string> Texts = new List<string>();
            public void Handle(string text) => Texts.Add(text);
        }

        [Fact]
        public void RegisteredHandlerGetsEntriesUpToItsLevelInBothFormats()
        {
            var oneLine = new Collector();
            var multiLine = new Collector();
            // With Level.Warn as the limit, Error and Warn entries get through and Info does not.
            LogManager.RegisterLogHandler(new LevelLogFilter(new OneLineLogFormatter(oneLine, new FullNameTypeFormatter()), Level.Warn));
            LogManager.RegisterLogHandler(new LevelLogFilter(new MultiLineLogFormatter(multiLine, new FullNameTypeFormatter()), Level.Warn));
            var log = LogManager.GetLog(typeof(LogTests));

            log.Error("disk {0} full", 2);
            log.Info("not passed");
            log.Warn("a\nb");

            // Format arguments are filled in. One-line output keeps the message's own newline;
            // multi-line output puts the full type name on its own line, then each message line
            // indented two spaces, ending with a newline.
            Assert.Equal(new[] { "[Error] Sellaza.Tests.LogTests: disk 2 full", "[Warn] Sellaza.Tests.LogTests: a\nb" }, oneLine.Texts);
            Assert.Equal(new[] { "[Error] Sellaza.Tests.LogTests\n  disk 2 full\n", "[Warn] Sellaza.Tests.LogTests\n  a\n  b\n" }, multiLine.Texts);
        }
    }
}
