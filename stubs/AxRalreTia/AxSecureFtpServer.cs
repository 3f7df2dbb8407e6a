// Stand-in for the secure FTP server ActiveX control (AxRalreTia.AxSecureFtpServer): a small FTP
// server on System.Net.Sockets serving the root folder given to Start. Before each action it raises
// the control's event synchronously on the thread that called Start (the UI thread) and refuses the
// action when the handler set Response.Status to 400 or more. Plain FTP only (no TLS); the
// Request/Response/User/session objects implement 014's RalreTia interfaces.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using RalreTia;

namespace AxRalreTia
{
    public class _ISecureFtpServerEvents_RequestEvent
    {
        public Request request;
        public Response response;
        public _ISecureFtpServerEvents_RequestEvent(Request request, Response response) { this.request = request; this.response = response; }
    }
    public class _ISecureFtpServerEvents_LoginEvent : _ISecureFtpServerEvents_RequestEvent { public _ISecureFtpServerEvents_LoginEvent(Request q, Response r) : base(q, r) { } }
    public class _ISecureFtpServerEvents_LogoutEvent : _ISecureFtpServerEvents_RequestEvent { public _ISecureFtpServerEvents_LogoutEvent(Request q, Response r) : base(q, r) { } }
    public class _ISecureFtpServerEvents_ChangeDirectoryUpEvent : _ISecureFtpServerEvents_RequestEvent { public _ISecureFtpServerEvents_ChangeDirectoryUpEvent(Request q, Response r) : base(q, r) { } }
    public class _ISecureFtpServerEvents_DeleteEvent : _ISecureFtpServerEvents_RequestEvent { public _ISecureFtpServerEvents_DeleteEvent(Request q, Response r) : base(q, r) { } }
    public class _ISecureFtpServerEvents_MakeDirectoryEvent : _ISecureFtpServerEvents_RequestEvent { public _ISecureFtpServerEvents_MakeDirectoryEvent(Request q, Response r) : base(q, r) { } }
    public class _ISecureFtpServerEvents_RemoveDirectoryEvent : _ISecureFtpServerEvents_RequestEvent { public _ISecureFtpServerEvents_RemoveDirectoryEvent(Request q, Response r) : base(q, r) { } }
    public class _ISecureFtpServerEvents_RenameEvent : _ISecureFtpServerEvents_RequestEvent { public _ISecureFtpServerEvents_RenameEvent(Request q, Response r) : base(q, r) { } }
    public class _ISecureFtpServerEvents_RetrieveEvent : _ISecureFtpServerEvents_RequestEvent { public _ISecureFtpServerEvents_RetrieveEvent(Request q, Response r) : base(q, r) { } }
    public class _ISecureFtpServerEvents_AppendEvent : _ISecureFtpServerEvents_RequestEvent { public _ISecureFtpServerEvents_AppendEvent(Request q, Response r) : base(q, r) { } }
    public class _ISecureFtpServerEvents_StoreEvent : _ISecureFtpServerEvents_RequestEvent
    {
        public bool unique;
        public _ISecureFtpServerEvents_StoreEvent(Request q, Response r, bool unique) : base(q, r) { this.unique = unique; }
    }
    public class _ISecureFtpServerEvents_SessionEndEvent
    {
        public ISession session;
        public _ISecureFtpServerEvents_SessionEndEvent(ISession session) { this.session = session; }
    }

    public delegate void _ISecureFtpServerEvents_LoginEventHandler(object sender, _ISecureFtpServerEvents_LoginEvent e);
    public delegate void _ISecureFtpServerEvents_LogoutEventHandler(object sender, _ISecureFtpServerEvents_LogoutEvent e);
    public delegate void _ISecureFtpServerEvents_ChangeDirectoryUpEventHandler(object sender, _ISecureFtpServerEvents_ChangeDirectoryUpEvent e);
    public delegate void _ISecureFtpServerEvents_DeleteEventHandler(object sender, _ISecureFtpServerEvents_DeleteEvent e);
    public delegate void _ISecureFtpServerEvents_MakeDirectoryEventHandler(object sender, _ISecureFtpServerEvents_MakeDirectoryEvent e);
    public delegate void _ISecureFtpServerEvents_RemoveDirectoryEventHandler(object sender, _ISecureFtpServerEvents_RemoveDirectoryEvent e);
    public delegate void _ISecureFtpServerEvents_RenameEventHandler(object sender, _ISecureFtpServerEvents_RenameEvent e);
    public delegate void _ISecureFtpServerEvents_RetrieveEventHandler(object sender, _ISecureFtpServerEvents_RetrieveEvent e);
    public delegate void _ISecureFtpServerEvents_StoreEventHandler(object sender, _ISecureFtpServerEvents_StoreEvent e);
    public delegate void _ISecureFtpServerEvents_AppendEventHandler(object sender, _ISecureFtpServerEvents_AppendEvent e);
    public delegate void _ISecureFtpServerEvents_SessionEndEventHandler(object sender, _ISecureFtpServerEvents_SessionEndEvent e);

    /// <summary>
    /// Derives from Control rather than AxHost, as ActiveX wrappers in Windows Forms do, so no COM
    /// object is created or hosted here.
    /// </summary>
    public class AxSecureFtpServer : Control, ISupportInitialize
    {
        /// <summary>
        /// Only stored here; on an AxHost, the state set here is loaded into the ActiveX control
        /// when that control is created.
        /// </summary>
        public AxHost.State OcxState { get; set; }
        /// <summary>
        /// BeginInit and EndInit do nothing in this stub, whereas AxHost uses this pair to hold
        /// back creating the ActiveX control until initialization ends.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }

        public AuthenticationTypeConstants Authentication { get; set; }
        public ProtocolConstants Protocol { get; set; }
        /// <summary>Kept only: this stand-in writes no transfer log.</summary>
        public string LogDirectory { get; set; }
        /// <summary>Whether REST (resumed transfers) is accepted.</summary>
        public bool RestartAllowed { get; set; }
        /// <summary>Kept only: there is no TLS, so no client certificate is asked for.</summary>
        public bool ClientAuthentication { get; set; }
        /// <summary>Minutes a session may stay silent before it is dropped (0: never).</summary>
        public int MaxIdleTime { get; set; }
        public string WelcomeMessage { get; set; }
        public string QuitMessage { get; set; }
        /// <summary>Whether SessionEnd is raised when a connection closes.</summary>
        public bool EndEvent { get; set; }
        public Sessions Sessions { get { return sessions; } }

        public event _ISecureFtpServerEvents_LoginEventHandler Login;
        public event _ISecureFtpServerEvents_LogoutEventHandler Logout;
        public event _ISecureFtpServerEvents_ChangeDirectoryUpEventHandler ChangeDirectoryUp;
        public event _ISecureFtpServerEvents_DeleteEventHandler Delete;
        public event _ISecureFtpServerEvents_MakeDirectoryEventHandler MakeDirectory;
        public event _ISecureFtpServerEvents_RemoveDirectoryEventHandler RemoveDirectory;
        public event _ISecureFtpServerEvents_RenameEventHandler Rename;
        public event _ISecureFtpServerEvents_RetrieveEventHandler Retrieve;
        public event _ISecureFtpServerEvents_StoreEventHandler Store;
        public event _ISecureFtpServerEvents_AppendEventHandler Append;
        public event _ISecureFtpServerEvents_SessionEndEventHandler SessionEnd;

        private readonly SessionList sessions = new SessionList();
        private List<TcpListener> listeners;
        private SynchronizationContext ui;
        private string root;

        /// <summary>
        /// Serves RootDirectory on LocalPort at LocalAddress ("(Any)" or empty: all addresses), and on
        /// loopback as well. Throws when the folder is missing or the port cannot be bound.
        /// </summary>
        public void Start(string RootDirectory, int LocalPort = 21, string LocalAddress = "", int Backlog = 0)
        {
            if (listeners != null) throw new InvalidOperationException("The server is already running.");
            string dir = Path.GetFullPath(RootDirectory.Replace('\\', Path.DirectorySeparatorChar));
            if (!Directory.Exists(dir)) throw new DirectoryNotFoundException("Root directory not found: " + RootDirectory);
            IPAddress address = string.IsNullOrEmpty(LocalAddress) || LocalAddress == "(Any)" ? IPAddress.Any : IPAddress.Parse(LocalAddress);
            var list = new List<TcpListener> { new TcpListener(address, LocalPort) };
            if (!address.Equals(IPAddress.Any) && !IPAddress.IsLoopback(address)) list.Add(new TcpListener(IPAddress.Loopback, LocalPort));
            try
            {
                foreach (TcpListener l in list) l.Start(Backlog > 0 ? Backlog : 16);
            }
            catch
            {
                foreach (TcpListener l in list) l.Stop();
                throw;
            }
            root = dir;
            ui = SynchronizationContext.Current;
            listeners = list;
            foreach (TcpListener l in list) new Thread(() => AcceptLoop(l)) { IsBackground = true, Name = "FTP accept" }.Start();
        }

        /// <summary>Stops listening and closes every session; it does not wait for their threads.</summary>
        public void Stop()
        {
            List<TcpListener> list = listeners;
            listeners = null;
            if (list == null) return;
            foreach (TcpListener l in list) l.Stop();
            foreach (FtpSession s in sessions.Snapshot()) s.Close();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Stop();
            base.Dispose(disposing);
        }

        private void AcceptLoop(TcpListener listener)
        {
            try
            {
                while (true)
                {
                    TcpClient client = listener.AcceptTcpClient();
                    var session = new FtpSession(this, client);
                    sessions.Add(session);
                    new Thread(session.Run) { IsBackground = true, Name = "FTP session" }.Start();
                }
            }
            catch (Exception) { } // the listener was stopped
        }

        /// <summary>Runs a handler on the thread that called Start, waiting for it to finish.</summary>
        private void OnUi(Action action)
        {
            SynchronizationContext context = ui;
            if (context == null || context == SynchronizationContext.Current) action();
            else context.Send(_ => action(), null);
        }

        private class FtpRequest : Request
        {
            public FtpRequest(ISession session) { Session = session; }
            public ISession Session { get; private set; }
        }

        private class FtpResponse : Response
        {
            public int Status { get; set; }
            public string StatusText { get; set; }
            public void Cancel()
            {
                if (Status < 400) { Status = 550; StatusText = "Request cancelled."; }
            }
        }

        /// <summary>The account of a session. CurrentPath is kept relative to the root as "\a\b\".</summary>
        private class FtpUser : User
        {
            public FtpUser(string name, string password) { Name = name; Password = password; }
            public string Name { get; private set; }
            public string Password { get; private set; }
            internal List<string> Dir = new List<string>();
            public string CurrentPath
            {
                get { return "\\" + string.Concat(Dir.Select(d => d + "\\")); }
                set { Dir = Resolve(new List<string>(), value); }
            }
        }

        /// <summary>Applies an FTP path ("/" or "\" separated, absolute or relative) to a directory, never above the root.</summary>
        private static List<string> Resolve(List<string> from, string path)
        {
            path = path ?? "";
            var result = path.StartsWith("/") || path.StartsWith("\\") ? new List<string>() : new List<string>(from);
            foreach (string part in path.Split('/', '\\'))
            {
                if (part == "" || part == ".") continue;
                if (part == "..") { if (result.Count > 0) result.RemoveAt(result.Count - 1); }
                else result.Add(part);
            }
            return result;
        }

        private class SessionList : Sessions
        {
            private readonly List<ISession> list = new List<ISession>();
            public int Count { get { lock (list) return list.Count; } }
            public void Add(ISession pSession) { lock (list) list.Add(pSession); }
            public ISession Remove(object Index) { ISession s = Item(Index); lock (list) list.Remove(s); return s; }
            public void Clear() { lock (list) list.Clear(); }
            public ISession Item(object Index)
            {
                lock (list) return Index is string ? list.FirstOrDefault(s => s.Id == (string)Index) : list[Convert.ToInt32(Index)];
            }
            internal ISession[] Snapshot() { lock (list) return list.ToArray(); }
            public IEnumerator GetEnumerator() { return Snapshot().GetEnumerator(); }
        }

        private class FtpSession : ISession
        {
            private static int lastId;
            private readonly AxSecureFtpServer server;
            private readonly TcpClient control;
            private StreamWriter writer;
            private string userName;
            private bool loggedIn;
            private long restart;
            private string renameFrom;
            private TcpListener passive;
            private IPEndPoint active;

            public FtpSession(AxSecureFtpServer server, TcpClient control)
            {
                this.server = server;
                this.control = control;
                Id = Interlocked.Increment(ref lastId).ToString(CultureInfo.InvariantCulture);
                RemoteAddress = ((IPEndPoint)control.Client.RemoteEndPoint).Address.ToString();
            }

            public string Id { get; private set; }
            public IFtpVariables Variables { get { return null; } }
            public int IdleTime { get; set; }
            public User User { get; set; }
            public string RemoteAddress { get; set; }
            public bool Locked { get; set; }

            public void Close()
            {
                control.Close();
                if (passive != null) passive.Stop();
            }

            public void Run()
            {
                try
                {
                    NetworkStream stream = control.GetStream();
                    if (server.MaxIdleTime > 0) control.ReceiveTimeout = server.MaxIdleTime * 60000;
                    var reader = new StreamReader(stream, new UTF8Encoding(false));
                    writer = new StreamWriter(stream, new UTF8Encoding(false)) { NewLine = "\r\n", AutoFlush = true };
                    Reply(220, server.WelcomeMessage);
                    string line;
                    while ((line = reader.ReadLine()) != null)
                    {
                        int space = line.IndexOf(' ');
                        string command = (space < 0 ? line : line.Substring(0, space)).ToUpperInvariant();
                        string argument = space < 0 ? "" : line.Substring(space + 1);
                        if (!Handle(command, argument)) break;
                    }
                }
                catch (IOException)
                {
                    try { Reply(421, "Idle time exceeded, closing control connection."); } catch (Exception) { }
                }
                catch (Exception) { }
                // The session still counts while SessionEnd runs; it leaves the list within the same UI call,
                // so the next session's SessionEnd sees it gone, and before the socket closes.
                try
                {
                    if (server.EndEvent) server.OnUi(() =>
                    {
                        try { if (server.SessionEnd != null) server.SessionEnd(server, new _ISecureFtpServerEvents_SessionEndEvent(this)); }
                        finally { server.sessions.Remove(Id); }
                    });
                }
                catch (Exception) { }
                server.sessions.Remove(Id);
                Close();
            }

            private void Reply(int code, string text) { writer.WriteLine(code.ToString(CultureInfo.InvariantCulture) + " " + text); }

            /// <summary>Raises an event before its action; true when the handler left the request allowed, else the refusal is sent.</summary>
            private bool Allowed(Action<Request, Response> raise)
            {
                var response = new FtpResponse();
                try
                {
                    server.OnUi(() => raise(new FtpRequest(this), response));
                }
                catch (Exception)
                {
                    Reply(451, "Requested action aborted: local error in processing.");
                    return false;
                }
                if (response.Status < 400) return true;
                Reply(response.Status, response.StatusText ?? "Requested action not taken.");
                return false;
            }

            private FtpUser Account { get { return (FtpUser)User; } }

            private string Physical(List<string> dir)
            {
                return Path.Combine(new[] { server.root }.Concat(dir).ToArray());
            }

            private bool Handle(string command, string argument)
            {
                switch (command)
                {
                    case "USER":
                        userName = argument;
                        loggedIn = false;
                        User = null;
                        Reply(331, "Password required for " + argument + ".");
                        return true;
                    case "PASS":
                        if (userName == null) { Reply(503, "Login with USER first."); return true; }
                        User = new FtpUser(userName, argument);
                        if (!Allowed((q, r) => { if (server.Login != null) server.Login(server, new _ISecureFtpServerEvents_LoginEvent(q, r)); })) return false;
                        if (User == null) { Reply(530, "Login incorrect."); return false; }
                        loggedIn = true;
                        Reply(230, "User " + userName + " logged in.");
                        return true;
                    case "QUIT":
                        Allowed((q, r) => { if (server.Logout != null) server.Logout(server, new _ISecureFtpServerEvents_LogoutEvent(q, r)); });
                        Reply(221, server.QuitMessage);
                        return false;
                    case "NOOP": Reply(200, "NOOP command successful."); return true;
                    case "SYST": Reply(215, "UNIX Type: L8"); return true;
                    case "FEAT":
                        writer.WriteLine("211-Features:\r\n SIZE\r\n MDTM\r\n EPSV\r\n UTF8" + (server.RestartAllowed ? "\r\n REST STREAM" : ""));
                        Reply(211, "End");
                        return true;
                    case "OPTS": Reply(200, "OK."); return true;
                }
                if (!loggedIn) { Reply(530, "Please login with USER and PASS."); return true; }
                List<string> path = Resolve(Account.Dir, argument);
                string file = Physical(path);
                switch (command)
                {
                    case "TYPE": Reply(200, "Type set to " + argument + "."); break;
                    case "MODE": case "STRU": Reply(argument.ToUpperInvariant() == "S" || argument.ToUpperInvariant() == "F" ? 200 : 504, "OK."); break;
                    case "PWD": case "XPWD":
                        Reply(257, "\"/" + string.Join("/", Account.Dir) + "\" is current directory.");
                        break;
                    case "CWD": case "XCWD":
                        if (Directory.Exists(file)) { Account.Dir = path; Reply(250, "CWD command successful."); }
                        else Reply(550, argument + ": No such directory.");
                        break;
                    case "CDUP": case "XCUP":
                        if (!Allowed((q, r) => { if (server.ChangeDirectoryUp != null) server.ChangeDirectoryUp(server, new _ISecureFtpServerEvents_ChangeDirectoryUpEvent(q, r)); })) break;
                        Account.Dir = Resolve(Account.Dir, "..");
                        Reply(250, "CDUP command successful.");
                        break;
                    case "PASV": case "EPSV":
                        if (passive != null) passive.Stop();
                        var local = (IPEndPoint)control.Client.LocalEndPoint;
                        passive = new TcpListener(local.Address, 0);
                        passive.Start(1);
                        active = null;
                        int port = ((IPEndPoint)passive.LocalEndpoint).Port;
                        if (command == "EPSV") Reply(229, "Entering Extended Passive Mode (|||" + port + "|)");
                        else Reply(227, "Entering Passive Mode (" + local.Address.ToString().Replace('.', ',') + "," + (port >> 8) + "," + (port & 255) + ").");
                        break;
                    case "PORT": case "EPRT":
                        try
                        {
                            string[] p = command == "PORT" ? argument.Split(',') : argument.Split(argument[0]);
                            active = command == "PORT"
                                ? new IPEndPoint(IPAddress.Parse(string.Join(".", p, 0, 4)), int.Parse(p[4]) * 256 + int.Parse(p[5]))
                                : new IPEndPoint(IPAddress.Parse(p[2]), int.Parse(p[3]));
                            if (passive != null) { passive.Stop(); passive = null; }
                            Reply(200, command + " command successful.");
                        }
                        catch (Exception) { Reply(501, "Syntax error in parameters or arguments."); }
                        break;
                    case "LIST": case "NLST":
                        // Options such as "-la" are accepted and ignored.
                        string target = string.Join(" ", argument.Split(' ').SkipWhile(a => a.StartsWith("-")));
                        path = Resolve(Account.Dir, target);
                        file = Physical(path);
                        FileSystemInfo[] entries = Directory.Exists(file) ? new DirectoryInfo(file).GetFileSystemInfos()
                            : File.Exists(file) ? new FileSystemInfo[] { new FileInfo(file) } : null;
                        if (entries == null) { Reply(550, target + ": No such file or directory."); break; }
                        Transfer(s =>
                        {
                            var w = new StreamWriter(s, new UTF8Encoding(false)) { NewLine = "\r\n" };
                            foreach (FileSystemInfo e in entries.OrderBy(e => e.Name)) w.WriteLine(command == "NLST" ? e.Name : ListLine(e));
                            w.Flush();
                        });
                        break;
                    case "RETR":
                        if (!File.Exists(file)) { Reply(550, argument + ": No such file."); break; }
                        if (!Allowed((q, r) => { if (server.Retrieve != null) server.Retrieve(server, new _ISecureFtpServerEvents_RetrieveEvent(q, r)); })) break;
                        Transfer(s =>
                        {
                            using (var f = File.OpenRead(file)) { f.Seek(restart, SeekOrigin.Begin); f.CopyTo(s); }
                        });
                        break;
                    case "STOR": case "STOU": case "APPE":
                        if (command == "STOU")
                            for (int n = 1; File.Exists(file) || Directory.Exists(file); n++) file = Physical(Resolve(Account.Dir, argument + "." + n));
                        bool stored = command == "APPE"
                            ? Allowed((q, r) => { if (server.Append != null) server.Append(server, new _ISecureFtpServerEvents_AppendEvent(q, r)); })
                            : Allowed((q, r) => { if (server.Store != null) server.Store(server, new _ISecureFtpServerEvents_StoreEvent(q, r, command == "STOU")); });
                        if (!stored) break;
                        Transfer(s =>
                        {
                            FileMode mode = command == "APPE" ? FileMode.Append : restart > 0 ? FileMode.OpenOrCreate : FileMode.Create;
                            using (var f = new FileStream(file, mode, FileAccess.Write))
                            {
                                if (mode == FileMode.OpenOrCreate) { f.SetLength(restart); f.Seek(restart, SeekOrigin.Begin); }
                                s.CopyTo(f);
                            }
                        });
                        break;
                    case "REST":
                        long offset;
                        if (!server.RestartAllowed) Reply(502, "REST not allowed.");
                        else if (long.TryParse(argument, out offset) && offset >= 0) { restart = offset; Reply(350, "Restarting at " + offset + "."); return true; }
                        else Reply(501, "Invalid restart position.");
                        break;
                    case "DELE":
                        if (!File.Exists(file)) { Reply(550, argument + ": No such file."); break; }
                        if (!Allowed((q, r) => { if (server.Delete != null) server.Delete(server, new _ISecureFtpServerEvents_DeleteEvent(q, r)); })) break;
                        Try(() => File.Delete(file), 250, "DELE command successful.");
                        break;
                    case "MKD": case "XMKD":
                        if (path.Count == 0 || File.Exists(file) || Directory.Exists(file)) { Reply(550, argument + ": File exists."); break; }
                        if (!Allowed((q, r) => { if (server.MakeDirectory != null) server.MakeDirectory(server, new _ISecureFtpServerEvents_MakeDirectoryEvent(q, r)); })) break;
                        Try(() => Directory.CreateDirectory(file), 257, "\"/" + string.Join("/", path) + "\" directory created.");
                        break;
                    case "RMD": case "XRMD":
                        if (path.Count == 0 || !Directory.Exists(file)) { Reply(550, argument + ": No such directory."); break; }
                        if (!Allowed((q, r) => { if (server.RemoveDirectory != null) server.RemoveDirectory(server, new _ISecureFtpServerEvents_RemoveDirectoryEvent(q, r)); })) break;
                        Try(() => Directory.Delete(file), 250, "RMD command successful.");
                        break;
                    case "RNFR":
                        if (path.Count == 0 || !(File.Exists(file) || Directory.Exists(file))) { Reply(550, argument + ": No such file or directory."); break; }
                        renameFrom = file;
                        Reply(350, "File exists, ready for destination name.");
                        return true;
                    case "RNTO":
                        string from = renameFrom;
                        renameFrom = null;
                        if (from == null) { Reply(503, "Bad sequence of commands."); break; }
                        if (!Allowed((q, r) => { if (server.Rename != null) server.Rename(server, new _ISecureFtpServerEvents_RenameEvent(q, r)); })) break;
                        Try(() => { if (Directory.Exists(from)) Directory.Move(from, file); else File.Move(from, file); }, 250, "Rename successful.");
                        break;
                    case "SIZE":
                        if (File.Exists(file)) Reply(213, new FileInfo(file).Length.ToString(CultureInfo.InvariantCulture));
                        else Reply(550, argument + ": No such file.");
                        break;
                    case "MDTM":
                        if (File.Exists(file)) Reply(213, File.GetLastWriteTimeUtc(file).ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture));
                        else Reply(550, argument + ": No such file.");
                        break;
                    case "ABOR": Reply(226, "ABOR command successful."); break;
                    default: Reply(502, command + " command not implemented."); break;
                }
                restart = 0;
                return true;
            }

            private void Try(Action action, int code, string text)
            {
                try { action(); Reply(code, text); }
                catch (Exception ex) { Reply(550, ex.Message); }
            }

            /// <summary>Opens the data connection the client asked for, runs the transfer on it and replies.</summary>
            private void Transfer(Action<Stream> work)
            {
                TcpClient data = null;
                try
                {
                    if (passive != null)
                    {
                        if (passive.Server.Poll(30000000, SelectMode.SelectRead)) data = passive.AcceptTcpClient();
                        passive.Stop();
                        passive = null;
                    }
                    else if (active != null)
                    {
                        data = new TcpClient(active.AddressFamily);
                        data.Connect(active);
                        active = null;
                    }
                }
                catch (Exception) { data = null; }
                if (data == null) { Reply(425, "Can't open data connection."); return; }
                Reply(150, "Opening BINARY mode data connection.");
                try
                {
                    using (data)
                    using (NetworkStream s = data.GetStream()) work(s);
                    Reply(226, "Transfer complete.");
                }
                catch (Exception) { Reply(426, "Connection closed; transfer aborted."); }
            }

            private static string ListLine(FileSystemInfo e)
            {
                bool dir = e is DirectoryInfo;
                long size = dir ? 0 : ((FileInfo)e).Length;
                DateTime t = e.LastWriteTime;
                string date = t > DateTime.Now.AddMonths(-6) ? t.ToString("MMM dd HH:mm", CultureInfo.InvariantCulture) : t.ToString("MMM dd  yyyy", CultureInfo.InvariantCulture);
                return (dir ? "drwxr-xr-x" : "-rw-r--r--") + " 1 ftp ftp " + size.ToString(CultureInfo.InvariantCulture).PadLeft(12) + " " + date + " " + e.Name;
            }
        }
    }
}
