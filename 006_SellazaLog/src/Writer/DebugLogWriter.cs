namespace Sellaza.Log.Writer
{
    /// <summary>
    /// Writes each text to the debug output.
    /// </summary>
    public class DebugLogWriter : ILogTextHandler
    {
        public void Handle(string text)
        {
            System.Diagnostics.Debug.WriteLine(text);
        }
    }
}
