using System;

namespace Sellaza.Log
{
    /// <summary>
    /// Values are powers of two but are compared by magnitude, so combined flags order by their
    /// numeric sum.
    /// </summary>
    [Flags]
    public enum Level
    {
        /// <summary>
        /// No logging at all.
        /// </summary>
        None = 0,
        /// <summary>
        /// Logs that should never fail and are considered severe.
        /// </summary>
        Fail = 1,
        /// <summary>
        /// Unexpected error. Program will continue. Used for important notices.
        /// </summary>
        Error = 2,
        /// <summary>
        /// Sits between Error and Info; the filter relies on this numeric order.
        /// </summary>
        Warn = 4,
        /// <summary>
        /// Log message for the primary purposes of the program. Usually only one type of thing.
        /// </summary>
        Info = 8,
        /// <summary>
        /// Log message that are very verbose about various things.
        /// </summary>
        Debug = 16,
        /// <summary>
        /// Log message that are extra verbose about tons of things.
        /// </summary>
        Trace = 32
    }
}
