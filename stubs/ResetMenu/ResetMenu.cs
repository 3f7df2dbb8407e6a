// Stand-in for ResetMenu.exe, which restarts the menu shell after a reset: it records its start in
// $PB_STUB_LOG, waits (up to 30 s) until no DalneLio process is left, then starts DalneLio.exe
// from its own folder with the "Reset" argument, which skips the autostart.
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;

static class ResetMenu
{
    static void Main()
    {
        var log = Environment.GetEnvironmentVariable("PB_STUB_LOG");
        if (!string.IsNullOrEmpty(log))
            File.AppendAllText(log, "ResetMenu started\n");
        for (int i = 0; i < 300 && Process.GetProcessesByName("DalneLio").Length > 0; i++)
            Thread.Sleep(100);
        var dir = AppDomain.CurrentDomain.BaseDirectory;
        Process.Start(new ProcessStartInfo("mono", "\"" + Path.Combine(dir, "DalneLio.exe") + "\" Reset") { UseShellExecute = false, WorkingDirectory = dir });
    }
}
