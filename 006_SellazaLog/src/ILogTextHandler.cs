/*
 * Contract for receiving finished log text; formatters send their output to it.
 */
namespace Sellaza.Log
{
    public interface ILogTextHandler
    {
        void Handle(string text);
    }
}
