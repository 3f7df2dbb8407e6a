// Stand-in for the ViewerX VNC viewer ActiveX control (not the vendor's code): a plain Control with a
// minimal RFB client (protocol 3.3 to 3.8, None or VNC authentication, raw encoding). It draws the
// remote screen, sends pointer and key events unless ViewOnly, and raises ConnectedEvent and
// Disconnected on the thread that called ConnectAsync. When the server asks for VNC authentication
// and Password is empty, it asks for the password in a small box of its own.
namespace ViewerX
{
    public enum VNCEncoding
    {
        RFB_ULTRA = 9,
    }

    public enum ScreenStretchMode
    {
        SSM_NONE = 0,
        SSM_ASPECT = 2,
    }
}

namespace AxViewerX
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Imaging;
    using System.IO;
    using System.Net.Sockets;
    using System.Security.Cryptography;
    using System.Threading;
    using System.Windows.Forms;
    using ViewerX;

    public class AxCSC_ViewerXControl : Control, ISupportInitialize
    {
        private readonly object sync = new object();
        private TcpClient tcp;
        private Stream stream;
        private Bitmap screen;
        private SynchronizationContext context;
        private bool connecting;
        private int buttons;

        public AxCSC_ViewerXControl()
        {
            this.SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
            this.DisconnectedText = "";
            this.ConnectingText = "";
            this.HostIP = "";
            this.Port = 5900;
            this.Password = "";
        }

        public event EventHandler ConnectedEvent;

        public event EventHandler Disconnected;

        /// <summary>
        /// Only stored: nothing in this control reads it, whereas in an AxHost wrapper OcxState
        /// carries the saved state the ActiveX control is created with.
        /// </summary>
        public AxHost.State OcxState { get; set; }

        public string HostIP { get; set; }

        public int Port { get; set; }

        /// <summary>The key of VNC authentication; when empty, the viewer asks for it if the server wants one.</summary>
        public string Password { get; set; }

        /// <summary>The encoding asked for; this viewer decodes raw frames only.</summary>
        public VNCEncoding Encoding { get; set; }

        public ScreenStretchMode StretchMode { get; set; }

        public bool ViewOnly { get; set; }

        public string DisconnectedText { get; set; }

        public string ConnectingText { get; set; }

        public bool MessageBoxes { get; set; }

        public bool JPEGCompression { get; set; }

        public int JPEGCompressionLevel { get; set; }

        public bool Connected { get; private set; }

        /// <summary>A GDI bitmap handle holding a copy of the remote screen.</summary>
        public IntPtr ScreenBitmap
        {
            get
            {
                lock (this.sync)
                {
                    return this.screen == null ? IntPtr.Zero : this.screen.GetHbitmap();
                }
            }
        }

        /// <summary>
        /// BeginInit and EndInit both do nothing here, whereas AxHost uses the pair to delay
        /// creating its ActiveX control until initialisation ends.
        /// </summary>
        public void BeginInit() { }

        public void EndInit() { }

        /// <summary>Starts connecting to HostIP:Port and returns at once.</summary>
        public void ConnectAsync()
        {
            this.Disconnect();
            this.context = SynchronizationContext.Current;
            this.connecting = true;
            this.Invalidate();
            TcpClient client = new TcpClient();
            this.tcp = client;
            string host = this.HostIP;
            int port = this.Port;
            Thread reader = new Thread(() => this.Run(client, host, port));
            reader.IsBackground = true;
            reader.Start();
        }

        /// <summary>Ends the session; Disconnected comes before this returns.</summary>
        public void Disconnect()
        {
            TcpClient client = this.tcp;
            if (client != null && Interlocked.CompareExchange(ref this.tcp, null, client) == client)
            {
                bool up = this.Connected;
                this.End(client);
                if (up)
                {
                    this.Disconnected?.Invoke(this, EventArgs.Empty);
                }
                this.Invalidate();
            }
        }

        /// <summary>Asks the server for the whole screen.</summary>
        public void RequestRefresh()
        {
            if (this.Connected)
            {
                this.RequestUpdate(false);
            }
        }

        /// <summary>Sends Ctrl+Alt+Del.</summary>
        public void SendCAD()
        {
            foreach (uint key in new uint[] { 0xffe3, 0xffe9, 0xffff })
            {
                this.SendKey(key, true);
            }
            foreach (uint key in new uint[] { 0xffff, 0xffe9, 0xffe3 })
            {
                this.SendKey(key, false);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.Clear(Color.Black);
            lock (this.sync)
            {
                if (this.Connected && this.screen != null)
                {
                    e.Graphics.DrawImage(this.screen, this.ScreenRectangle());
                    return;
                }
            }
            TextRenderer.DrawText(e.Graphics, this.connecting ? this.ConnectingText : this.DisconnectedText, this.Font, this.ClientRectangle, Color.White);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            this.SendPointer(e.Location);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            this.buttons |= ButtonMask(e.Button);
            this.SendPointer(e.Location);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            this.buttons &= ~ButtonMask(e.Button);
            this.SendPointer(e.Location);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            this.SendKey(KeySym(e), true);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            this.SendKey(KeySym(e), false);
        }

        protected override bool IsInputKey(Keys keyData)
        {
            return true;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                this.Disconnect();
            }
            base.Dispose(disposing);
        }

        private static int ButtonMask(MouseButtons button)
        {
            return button == MouseButtons.Left ? 1 : button == MouseButtons.Middle ? 2 : button == MouseButtons.Right ? 4 : 0;
        }

        private static uint KeySym(KeyEventArgs e)
        {
            Keys k = e.KeyCode;
            if (k >= Keys.A && k <= Keys.Z)
            {
                return (uint)((e.Shift ? 'A' : 'a') + (k - Keys.A));
            }
            if (k >= Keys.D0 && k <= Keys.D9)
            {
                return (uint)('0' + (k - Keys.D0));
            }
            if (k >= Keys.F1 && k <= Keys.F12)
            {
                return (uint)(0xffbe + (k - Keys.F1));
            }
            switch (k)
            {
                case Keys.Space: return 0x20;
                case Keys.Back: return 0xff08;
                case Keys.Tab: return 0xff09;
                case Keys.Enter: return 0xff0d;
                case Keys.Escape: return 0xff1b;
                case Keys.Home: return 0xff50;
                case Keys.Left: return 0xff51;
                case Keys.Up: return 0xff52;
                case Keys.Right: return 0xff53;
                case Keys.Down: return 0xff54;
                case Keys.PageUp: return 0xff55;
                case Keys.PageDown: return 0xff56;
                case Keys.End: return 0xff57;
                case Keys.Insert: return 0xff63;
                case Keys.Delete: return 0xffff;
                case Keys.ShiftKey: return 0xffe1;
                case Keys.ControlKey: return 0xffe3;
                case Keys.Menu: return 0xffe9;
                default: return (uint)k;
            }
        }

        /// <summary>Where the remote screen is drawn in the control, by StretchMode.</summary>
        private Rectangle ScreenRectangle()
        {
            Size s = this.screen.Size;
            Size c = this.ClientSize;
            if (this.StretchMode == ScreenStretchMode.SSM_NONE)
            {
                return new Rectangle(Point.Empty, s);
            }
            if (this.StretchMode == ScreenStretchMode.SSM_ASPECT)
            {
                double f = Math.Min((double)c.Width / s.Width, (double)c.Height / s.Height);
                int w = (int)(s.Width * f), h = (int)(s.Height * f);
                return new Rectangle((c.Width - w) / 2, (c.Height - h) / 2, w, h);
            }
            return new Rectangle(Point.Empty, c);
        }

        private void SendPointer(Point p)
        {
            if (this.ViewOnly || !this.Connected)
            {
                return;
            }
            Rectangle r;
            Size s;
            lock (this.sync)
            {
                r = this.ScreenRectangle();
                s = this.screen.Size;
            }
            int x = Math.Max(0, Math.Min(s.Width - 1, (p.X - r.X) * s.Width / Math.Max(1, r.Width)));
            int y = Math.Max(0, Math.Min(s.Height - 1, (p.Y - r.Y) * s.Height / Math.Max(1, r.Height)));
            this.Send(new byte[] { 5, (byte)this.buttons, (byte)(x >> 8), (byte)x, (byte)(y >> 8), (byte)y });
        }

        private void SendKey(uint keysym, bool down)
        {
            if (this.ViewOnly || !this.Connected)
            {
                return;
            }
            this.Send(new byte[] { 4, (byte)(down ? 1 : 0), 0, 0, (byte)(keysym >> 24), (byte)(keysym >> 16), (byte)(keysym >> 8), (byte)keysym });
        }

        private void RequestUpdate(bool incremental)
        {
            Size s = this.screen.Size;
            this.Send(new byte[] { 3, (byte)(incremental ? 1 : 0), 0, 0, 0, 0, (byte)(s.Width >> 8), (byte)s.Width, (byte)(s.Height >> 8), (byte)s.Height });
        }

        private void Send(byte[] message)
        {
            Stream s = this.stream;
            try
            {
                lock (s)
                {
                    s.Write(message, 0, message.Length);
                }
            }
            catch (Exception)
            {
                // The reader thread then ends the session.
                s?.Close();
            }
        }

        private void Post(Action action)
        {
            if (this.context != null)
            {
                this.context.Post(_ => action(), null);
            }
            else
            {
                action();
            }
        }

        /// <summary>The session, on its own thread: handshake, then the server's messages.</summary>
        private void Run(TcpClient client, string host, int port)
        {
            bool up = false;
            try
            {
                client.Connect(host, port);
                // A session that reached the server ends with Disconnected, also when its
                // authentication fails or is cancelled.
                up = true;
                Stream s = client.GetStream();
                this.Handshake(s);
                this.stream = s;
                this.connecting = false;
                this.Connected = true;
                this.Post(() => { this.ConnectedEvent?.Invoke(this, EventArgs.Empty); this.Invalidate(); });
                this.RequestUpdate(false);
                while (true)
                {
                    this.ReadMessage(s);
                }
            }
            catch (Exception)
            {
            }
            if (Interlocked.CompareExchange(ref this.tcp, null, client) == client)
            {
                this.End(client);
                this.Post(() =>
                {
                    if (up)
                    {
                        this.Disconnected?.Invoke(this, EventArgs.Empty);
                    }
                    this.Invalidate();
                });
            }
        }

        private void End(TcpClient client)
        {
            client.Close();
            this.connecting = false;
            this.Connected = false;
        }

        private void Handshake(Stream s)
        {
            string version = Encoding8(Read(s, 12));
            int minor = version.StartsWith("RFB 003.") ? int.Parse(version.Substring(8, 3)) : 0;
            minor = minor >= 8 ? 8 : minor == 7 ? 7 : 3;
            s.Write(System.Text.Encoding.ASCII.GetBytes("RFB 003.00" + minor + "\n"), 0, 12);
            int type;
            if (minor == 3)
            {
                type = (int)U32(Read(s, 4), 0);
            }
            else
            {
                byte[] types = Read(s, Read(s, 1)[0]);
                type = Array.IndexOf(types, (byte)1) >= 0 ? 1 : Array.IndexOf(types, (byte)2) >= 0 ? 2 : 0;
                if (types.Length > 0)
                {
                    s.Write(new byte[] { (byte)type }, 0, 1);
                }
            }
            if (type == 0)
            {
                throw new IOException(Encoding8(Read(s, (int)U32(Read(s, 4), 0))));
            }
            if (type == 2)
            {
                byte[] challenge = Read(s, 16);
                string password = this.Password;
                if (string.IsNullOrEmpty(password))
                {
                    password = (string)this.Invoke(new Func<string>(this.AskPassword));
                }
                if (password == null)
                {
                    throw new IOException("Authentication cancelled.");
                }
                s.Write(VncResponse(challenge, password), 0, 16);
            }
            if (type != 1 || minor == 8)
            {
                if (U32(Read(s, 4), 0) != 0)
                {
                    throw new IOException(minor == 8 ? Encoding8(Read(s, (int)U32(Read(s, 4), 0))) : "Authentication failed.");
                }
            }
            s.Write(new byte[] { 1 }, 0, 1);
            byte[] init = Read(s, 24);
            Read(s, (int)U32(init, 20));
            lock (this.sync)
            {
                this.screen = new Bitmap((init[0] << 8) | init[1], (init[2] << 8) | init[3], PixelFormat.Format32bppRgb);
            }
            // 32 bits a pixel, little endian, true colour, red at bit 16, green at 8, blue at 0.
            byte[] format = { 0, 0, 0, 0, 32, 24, 0, 1, 0, 255, 0, 255, 0, 255, 16, 8, 0, 0, 0, 0 };
            s.Write(format, 0, format.Length);
            byte[] encodings = { 2, 0, 0, 1, 0, 0, 0, 0 };
            s.Write(encodings, 0, encodings.Length);
        }

        /// <summary>The viewer's password box, modal to it: what is typed, or null on Cancel.</summary>
        private string AskPassword()
        {
            using (Form box = new Form())
            {
                TextBox text = new TextBox { Left = 10, Top = 30, Width = 220, UseSystemPasswordChar = true };
                Button ok = new Button { Text = "OK", Left = 70, Top = 60, DialogResult = DialogResult.OK };
                Button cancel = new Button { Text = "Cancel", Left = 155, Top = 60, DialogResult = DialogResult.Cancel };
                box.Text = "VNC Authentication";
                box.ClientSize = new Size(240, 95);
                box.FormBorderStyle = FormBorderStyle.FixedDialog;
                box.StartPosition = FormStartPosition.CenterParent;
                box.MinimizeBox = box.MaximizeBox = box.ShowInTaskbar = false;
                box.AcceptButton = ok;
                box.CancelButton = cancel;
                box.Controls.AddRange(new Control[] { new Label { Text = "Password for " + this.HostIP + ":", Left = 10, Top = 8, Width = 220 }, text, ok, cancel });
                return box.ShowDialog(this) == DialogResult.OK ? text.Text : null;
            }
        }

        /// <summary>
        /// The answer to VNC authentication: the challenge DES-encrypted with the password as key,
        /// each key byte with its bits in reverse order.
        /// </summary>
        private static byte[] VncResponse(byte[] challenge, string password)
        {
            byte[] key = new byte[8];
            byte[] p = System.Text.Encoding.ASCII.GetBytes(password ?? "");
            for (int i = 0; i < 8 && i < p.Length; i++)
            {
                int b = p[i], r = 0;
                for (int bit = 0; bit < 8; bit++)
                {
                    r |= ((b >> bit) & 1) << (7 - bit);
                }
                key[i] = (byte)r;
            }
            using (DES des = DES.Create())
            {
                des.Mode = CipherMode.ECB;
                des.Padding = PaddingMode.None;
                using (ICryptoTransform t = des.CreateEncryptor(key, new byte[8]))
                {
                    return t.TransformFinalBlock(challenge, 0, 16);
                }
            }
        }

        private void ReadMessage(Stream s)
        {
            byte type = Read(s, 1)[0];
            if (type == 0)
            {
                byte[] head = Read(s, 3);
                int count = (head[1] << 8) | head[2];
                for (int i = 0; i < count; i++)
                {
                    byte[] r = Read(s, 12);
                    int x = (r[0] << 8) | r[1], y = (r[2] << 8) | r[3], w = (r[4] << 8) | r[5], h = (r[6] << 8) | r[7];
                    if (U32(r, 8) != 0)
                    {
                        throw new IOException("Unsupported encoding.");
                    }
                    this.DrawRaw(Read(s, w * h * 4), x, y, w, h);
                }
                this.Post(this.Invalidate);
                this.RequestUpdate(true);
            }
            else if (type == 1)
            {
                byte[] head = Read(s, 5);
                Read(s, ((head[3] << 8) | head[4]) * 6);
            }
            else if (type == 3)
            {
                Read(s, (int)U32(Read(s, 7), 3));
            }
            else if (type != 2)
            {
                throw new IOException("Unknown server message " + type + ".");
            }
        }

        private void DrawRaw(byte[] pixels, int x, int y, int w, int h)
        {
            if (w == 0 || h == 0)
            {
                return;
            }
            lock (this.sync)
            {
                BitmapData data = this.screen.LockBits(new Rectangle(x, y, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppRgb);
                for (int row = 0; row < h; row++)
                {
                    System.Runtime.InteropServices.Marshal.Copy(pixels, row * w * 4, data.Scan0 + row * data.Stride, w * 4);
                }
                this.screen.UnlockBits(data);
            }
        }

        private static byte[] Read(Stream s, int count)
        {
            byte[] buffer = new byte[count];
            for (int done = 0; done < count;)
            {
                int n = s.Read(buffer, done, count - done);
                if (n <= 0)
                {
                    throw new EndOfStreamException();
                }
                done += n;
            }
            return buffer;
        }

        private static uint U32(byte[] b, int i)
        {
            return (uint)((b[i] << 24) | (b[i + 1] << 16) | (b[i + 2] << 8) | b[i + 3]);
        }

        private static string Encoding8(byte[] b)
        {
            return System.Text.Encoding.ASCII.GetString(b);
        }
    }
}
