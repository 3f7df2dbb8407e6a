/*
 * Implements ILog for one source type. Each method stamps the call with its fixed Level and the
 * stored type, then hands it to LogManager.Log, which raises NewEntry. Filtering and output happen
 * only in registered handlers, so with none registered a call does nothing.
 */
using System;

namespace Sellaza.Log
{
    internal class Proxy : ILog
    {
        /// <summary>
        /// Source type stamped on every entry; formatters print it.
        /// </summary>
        private readonly Type _type;

        public Proxy(Type type)
        {
            _type = type;
        }

        public void Fail(string message, params object[] args)
        {
            LogManager.Log(Level.Fail, _type, message, args);
        }

        public void Error(string message, params object[] args)
        {
            LogManager.Log(Level.Error, _type, message, args);
        }

        public void Warn(string message, params object[] args)
        {
            LogManager.Log(Level.Warn, _type, message, args);
        }

        public void Info(string message, params object[] args)
        {
            LogManager.Log(Level.Info, _type, message, args);
        }

        public void Debug(string message, params object[] args)
        {
            LogManager.Log(Level.Debug, _type, message, args);
        }

        public void Trace(string message, params object[] args)
        {
            LogManager.Log(Level.Trace, _type, message, args);
        }
    }
}
