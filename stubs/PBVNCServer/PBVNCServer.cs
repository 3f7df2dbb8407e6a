// Stand-in for "PB VNC Server.exe", the VNC server 021 starts beside itself (no VNC service here):
// it records each start with its arguments in $PB_STUB_LOG and runs until it is ended; started
// with "close", it ends the running server instead, as 021 asks before a restart.
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;

static class PBVNCServer
{
    static void Main(string[] args)
    {
        var log = Environment.GetEnvironmentVariable("PB_STUB_LOG");
        if (!string.IsNullOrEmpty(log))
            File.AppendAllText(log, "PB VNC Server started " + string.Join(" ", args) + "\n");
        var self = Process.GetCurrentProcess();
        if (args.Length > 0 && args[0] == "close")
        {
            foreach (var p in Process.GetProcessesByName(self.ProcessName))
                if (p.Id != self.Id) p.Kill();
            return;
        }
        Thread.Sleep(Timeout.Infinite);
    }
}
