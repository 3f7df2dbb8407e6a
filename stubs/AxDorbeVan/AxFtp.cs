// Stand-in for the DorbeVan FTP ActiveX control (not the vendor's code): a plain Control doing the
// FTP work over the FluentFTP package. Remote paths may use backslashes, Directory "" is the login
// directory, and Progress comes on the calling (UI) thread during a transfer, so that a handler's
// DoEvents lets Abort be clicked; Abort ends the running transfer with an exception.
namespace AxDorbeVan
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.IO;
    using System.Text.RegularExpressions;
    using System.Windows.Forms;
    using FluentFTP;

    public class AxFtp : Control, ISupportInitialize
    {
        private readonly AxFtpEventMulticaster sink;
        private FtpClient client;
        private string loginDirectory = "/";
        private EntryList listing = new EntryList();
        private bool abortRequested;

        public AxFtp()
        {
            this.sink = new AxFtpEventMulticaster(this);
        }

        public event _IFtpEvents_ErrorEventHandler Error;
        public event _IFtpEvents_ProgressEventHandler Progress;
        public event EventHandler StateEvent;
        public event _IFtpEvents_Progress64EventHandler Progress64;
        public event EventHandler CertificateEvent;
        public event _IFtpEvents_AuthenticateEventHandler Authenticate;

        /// <summary>
        /// The state is only stored here, whereas setting AxHost.OcxState applies a saved state to
        /// the ActiveX control it hosts.
        /// </summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }

        public void EndInit() { }

        /// <summary>The entries of the last List.</summary>
        public DorbeVan.ListEntries Listing
        {
            get { return this.listing; }
        }

        public string Directory
        {
            get { return this.Client.GetWorkingDirectory(); }
            set { this.Client.SetWorkingDirectory(value == "" ? this.loginDirectory : Remote(value)); }
        }

        public void Login(string remoteName = "", string user = "", string password = "", string account = "", int remotePort = 0)
        {
            this.Logout();
            this.client = new FtpClient(remoteName, user, password, remotePort == 0 ? 21 : remotePort);
            this.client.Connect();
            this.loginDirectory = this.client.GetWorkingDirectory();
        }

        public void Logout()
        {
            if (this.client != null)
            {
                FtpClient c = this.client;
                this.client = null;
                try { c.Disconnect(); } finally { c.Dispose(); }
            }
        }

        public void List(string pathName = "")
        {
            EntryList entries = new EntryList();
            foreach (FtpListItem item in this.Client.GetListing(pathName == "" ? this.Client.GetWorkingDirectory() : Remote(pathName)))
            {
                entries.Add(new Entry(item.Name, item.Type == FtpObjectType.Directory ? "d" : item.Type == FtpObjectType.File ? "-" : "l"));
            }
            this.listing = entries;
        }

        /// <summary>Uploads the local file Data as RemoteFileName into the current directory.</summary>
        public void Store(string remoteFileName, object data, int marker = 0, int markerHigh = 0)
        {
            string local = Convert.ToString(data);
            long size = new FileInfo(local).Length;
            this.Transfer(DorbeVan.CommandConstants.ftpStore, size, p =>
                this.Client.UploadFile(local, Remote(remoteFileName), FtpRemoteExists.Overwrite, false, FtpVerify.None, p));
        }

        /// <summary>
        /// Downloads the files of the current directory that match Source ("*.*", a wildcard or a
        /// quoted name) into the local folder Destination; their names go to FilesTransferred, the
        /// failed ones to FileErrors.
        /// </summary>
        public void MGet(string source = "", string destination = "", object filesTransferred = null, object fileErrors = null)
        {
            string pattern = source.Trim('"');
            Regex match = new Regex("^" + Regex.Escape(pattern == "*.*" || pattern == "" ? "*" : pattern).Replace("\\*", ".*").Replace("\\?", ".") + "$", RegexOptions.IgnoreCase);
            foreach (FtpListItem item in this.Client.GetListing(this.Client.GetWorkingDirectory()))
            {
                if (item.Type != FtpObjectType.File || !match.IsMatch(item.Name))
                {
                    continue;
                }
                try
                {
                    this.Transfer(DorbeVan.CommandConstants.ftpRetrieve, item.Size, p =>
                        this.Client.DownloadFile(Path.Combine(destination, item.Name), item.Name, FtpLocalExists.Overwrite, FtpVerify.None, p));
                    (filesTransferred as DorbeVan.IDartStrings)?.Add(item.Name, 0);
                }
                catch (Exception e) when (!(e is OperationCanceledException))
                {
                    (fileErrors as DorbeVan.IDartStrings)?.Add(item.Name, 0);
                }
            }
        }

        public void MakeDirectory(string pathName)
        {
            this.Client.CreateDirectory(Remote(pathName));
        }

        /// <summary>Removes an empty directory; the server refuses one that is not empty.</summary>
        public void RemoveDirectory(string pathName)
        {
            this.Command("RMD " + Remote(pathName));
        }

        public void Delete(string pathName)
        {
            this.Command("DELE " + Remote(pathName));
        }

        /// <summary>Ends the running transfer; without one it does nothing.</summary>
        public void Abort()
        {
            this.abortRequested = true;
        }

        internal void RaiseOnError(object sender, _IFtpEvents_ErrorEvent e) { this.Error?.Invoke(sender, e); }

        internal void RaiseOnProgress(object sender, _IFtpEvents_ProgressEvent e) { this.Progress?.Invoke(sender, e); }

        internal void RaiseOnStateEvent(object sender, EventArgs e) { this.StateEvent?.Invoke(sender, e); }

        internal void RaiseOnProgress64(object sender, _IFtpEvents_Progress64Event e) { this.Progress64?.Invoke(sender, e); }

        internal void RaiseOnCertificateEvent(object sender, EventArgs e) { this.CertificateEvent?.Invoke(sender, e); }

        internal void RaiseOnAuthenticate(object sender, _IFtpEvents_AuthenticateEvent e) { this.Authenticate?.Invoke(sender, e); }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                try { this.Logout(); } catch (Exception) { }
            }
            base.Dispose(disposing);
        }

        private FtpClient Client
        {
            get
            {
                if (this.client == null)
                {
                    throw new InvalidOperationException("Not logged in.");
                }
                return this.client;
            }
        }

        private static string Remote(string path)
        {
            return Regex.Replace(path.Replace('\\', '/'), "/+", "/");
        }

        private void Command(string command)
        {
            FtpReply reply = this.Client.Execute(command);
            if (!reply.Success)
            {
                throw new IOException(reply.Code + " " + reply.Message);
            }
        }

        /// <summary>
        /// Runs one transfer on this thread and raises Progress for each step FluentFTP reports.
        /// An Abort from a Progress handler throws out of the transfer.
        /// </summary>
        private void Transfer(DorbeVan.CommandConstants command, long size, Func<Action<FtpProgress>, FtpStatus> run)
        {
            this.abortRequested = false;
            int total = (int)Math.Min(size, int.MaxValue);
            FtpStatus status;
            try
            {
                status = run(p =>
                {
                    this.sink.Progress(command, DorbeVan.StatusConstants.stTransferProgress, "", (int)Math.Min(p.TransferredBytes, total), total);
                    if (this.abortRequested)
                    {
                        throw new OperationCanceledException("Transfer aborted.");
                    }
                });
            }
            catch (Exception) when (this.abortRequested)
            {
                this.abortRequested = false;
                this.Logout();
                throw new OperationCanceledException("Transfer aborted.");
            }
            if (status == FtpStatus.Failed)
            {
                throw new IOException("Transfer failed.");
            }
        }

        private sealed class Entry : DorbeVan.ListEntry
        {
            public Entry(string name, string type)
            {
                this.Name = name;
                this.Type = type;
            }

            public string Name { get; }

            public string Type { get; }
        }

        private sealed class EntryList : List<DorbeVan.ListEntry>, DorbeVan.ListEntries
        {
            public DorbeVan.ListEntry Item(object Index)
            {
                return this[Convert.ToInt32(Index)];
            }

            public void Append(string Listing)
            {
                throw new NotSupportedException();
            }

            IEnumerator DorbeVan.IListEntries.GetEnumerator()
            {
                return this.GetEnumerator();
            }
        }
    }
}
