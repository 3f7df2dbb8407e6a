/*
 * Pattern contract: list the patterns, report the current index, and save one by its string.
 */
namespace Sellaza.OledDalneLio.SysConfigInterface
{
    public interface IPatternSettingsProvider
    {
        string CurrPattern { get; set; }

        string[] GetPatterns();

        int GetCurrentPatternIndex();

        bool SavePattern(string pattern);
    }
}
