namespace Sellaza.Log.Writer
{
    /// <summary>
    /// Accepts text and writes it nowhere.
    /// </summary>
    public class DebugLogWriter : ILogTextHandler
    {
        public void Handle(string text)
        {
        }
    }
}
