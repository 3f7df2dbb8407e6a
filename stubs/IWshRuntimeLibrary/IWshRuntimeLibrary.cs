// Stand-in for the Windows Script Host object model (COM "WScript.Shell", IWshRuntimeLibrary); not the
// real component. It holds only what the programs call: WshShell/WshShellClass.CreateShortcut and the
// shortcut's TargetPath, Arguments, WorkingDirectory, WindowStyle, Description and Save.
//
// Save writes, in place of a Windows .lnk, a POSIX shell script at the link path (backslashes read as
// '/'), made executable, so that Process.Start(path) or running it from a shell starts the target here:
//   #!/bin/sh
//   # IWshRuntimeLibrary shortcut
//   # TargetPath=<as set>             one "# Name=value" line per property, as the program set it
//   # Arguments=<as set>
//   # WorkingDirectory=<as set>
//   # WindowStyle=<as set>
//   # Description=<as set>
//   cd '<full working directory>'       only when WorkingDirectory is set
//   exec [mono] '<full target>' '<arg>'... "$@"
// Paths are resolved against the saving program's current folder, with '\' read as '/'; a target
// ending in .exe is started with mono.
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;

namespace IWshRuntimeLibrary
{
    public interface IWshShortcut
    {
        string TargetPath { get; set; }
        string Arguments { get; set; }
        string WorkingDirectory { get; set; }
        int WindowStyle { get; set; }
        string Description { get; set; }
        void Save();
    }

    public class WshShortcut : IWshShortcut
    {
        private readonly string pathLink;

        public WshShortcut(string pathLink) { this.pathLink = pathLink; }

        public string TargetPath { get; set; } = "";
        public string Arguments { get; set; } = "";
        public string WorkingDirectory { get; set; } = "";
        public int WindowStyle { get; set; } = 1;
        public string Description { get; set; } = "";

        public void Save()
        {
            var sb = new StringBuilder("#!/bin/sh\n# IWshRuntimeLibrary shortcut\n");
            sb.Append("# TargetPath=").Append(TargetPath).Append('\n');
            sb.Append("# Arguments=").Append(Arguments).Append('\n');
            sb.Append("# WorkingDirectory=").Append(WorkingDirectory).Append('\n');
            sb.Append("# WindowStyle=").Append(WindowStyle).Append('\n');
            sb.Append("# Description=").Append(Description).Append('\n');
            if (!string.IsNullOrEmpty(WorkingDirectory))
                sb.Append("cd ").Append(Quote(Local(WorkingDirectory))).Append('\n');
            string target = Local(TargetPath);
            sb.Append("exec ");
            if (target.EndsWith(".exe", StringComparison.OrdinalIgnoreCase))
                sb.Append("mono ");
            sb.Append(Quote(target));
            foreach (Match m in Regex.Matches(Arguments ?? "", "\"[^\"]*\"|\\S+"))
                sb.Append(' ').Append(Quote(m.Value.Trim('"')));
            sb.Append(" \"$@\"\n");

            string file = Local(pathLink);
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            File.WriteAllText(file, sb.ToString(), new UTF8Encoding(false));
            chmod(file, 0x1ED); // 0755
        }

        private static string Local(string path) => Path.GetFullPath(path.Replace('\\', '/'));

        private static string Quote(string s) => "'" + s.Replace("'", "'\\''") + "'";

        [DllImport("libc", SetLastError = true)]
        private static extern int chmod(string path, uint mode);
    }

    public class WshShell
    {
        public object CreateShortcut(string PathLink) => new WshShortcut(PathLink);
    }

    public class WshShellClass : WshShell
    {
    }
}
