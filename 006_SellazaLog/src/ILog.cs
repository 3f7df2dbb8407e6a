namespace Sellaza.Log
{
    /// <summary>
    /// Log API, can be exposed to a plugin.
    /// </summary>
    public interface ILog
    {
        /// <summary>
        /// Most severe level; the same format-string rules as Error apply.
        /// </summary>
        void Fail(string message, params object[] args);

        /// <summary>
        /// Logs an error message.
        /// </summary>
        /// <param name="args">You can use a Format-String as "message" and provide the additional arguments as "args".</param>
        void Error(string message, params object[] args);
        void Warn(string message, params object[] args);
        void Info(string message, params object[] args);
        void Debug(string message, params object[] args);
        void Trace(string message, params object[] args);
    }
}
