/*
 * Playback contract: cue, hour, minute, second and frame as strings, transport calls that return
 * bools, and GoToTime and GoToCue, which take no arguments.
 */
namespace Sellaza.OledDalneLio.SysConfigInterface
{
    public interface IPlaybackProvider
    {
        string Cue { get; set; }

        string Hour { get; set; }

        string Minute { get; set; }

        string Second { get; set; }

        string Frame { get; set; }

        bool Play();

        bool Pause();

        bool Stop();

        bool Next();

        bool Last();

        void GoToTime();

        void GoToCue();
    }
}
