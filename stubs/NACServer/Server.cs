// Stands in for the NACServer program that NACServerCtrl drives: it keeps each board's 10 MHz
// reference and PI circuit and answers the window messages NACServerCtrl sends (see stubs/win32).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;

namespace NACServerStandIn
{
    /// <summary>
    /// A registered window: a file named by its handle in the window folder ($NAC_WINDOWS, else
    /// /tmp/nac-windows) holding "pid title", where the handle is the loopback port on which it
    /// takes "msg wParam lParam" lines and answers the result.
    /// </summary>
    class Window
    {
        const int WM_KEYDOWN = 0x100, WM_CHAR = 0x102, VK_RETURN = 0x0D;
        readonly TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
        readonly Func<long, long, long, long> proc;
        string file;
        public Action AfterReply;

        public Window(string title, Func<long, long, long, long> proc)
        {
            this.proc = proc;
            listener.Start();
            string dir = Environment.GetEnvironmentVariable("NAC_WINDOWS");
            if (string.IsNullOrEmpty(dir)) dir = "/tmp/nac-windows";
            Directory.CreateDirectory(dir);
            int hwnd = ((IPEndPoint)listener.LocalEndpoint).Port;
            file = Path.Combine(dir, hwnd.ToString());
            string temp = Path.Combine(dir, "new." + hwnd);
            File.WriteAllText(temp, System.Diagnostics.Process.GetCurrentProcess().Id + " " + title + "\n");
            File.Delete(file);
            File.Move(temp, file);
            new Thread(Serve) { IsBackground = true }.Start();
        }

        public static bool IsEnter(long msg, long wParam)
        {
            return (msg == WM_KEYDOWN || msg == WM_CHAR) && wParam == VK_RETURN;
        }

        /// <summary>Takes the title off the register and stops answering.</summary>
        public void Unregister()
        {
            lock (this)
            {
                if (file == null) return;
                File.Delete(file);
                file = null;
                listener.Stop(); // ends Serve, so the program can end
            }
        }

        void Serve()
        {
            while (true)
            {
                TcpClient client;
                try { client = listener.AcceptTcpClient(); }
                catch (Exception) { return; }
                using (client)
                using (var stream = client.GetStream())
                {
                    try
                    {
                        var reader = new StreamReader(stream);
                        string[] f = (reader.ReadLine() ?? "").Split(' ');
                        if (f.Length != 3) continue;
                        long reply = file == null ? 0 : proc(long.Parse(f[0]), long.Parse(f[1]), long.Parse(f[2]));
                        byte[] b = System.Text.Encoding.ASCII.GetBytes(reply + "\n");
                        stream.Write(b, 0, b.Length);
                    }
                    catch (IOException) { }
                }
                Action after = AfterReply;
                AfterReply = null;
                if (after != null) after();
            }
        }
    }

    class ServerForm : Form
    {
        const int WM_DESTROY = 0x2, WM_ACTIVATE = 0x6, WM_SYSCOMMAND = 0x112, SC_MINIMIZE = 0xF020;
        const int WM_USER_STD = 0x465, WM_USER_PIC = 0x466, WM_USER_STATUS = 0x467;
        static readonly string[] RefNames = { "INT", "EXT", "OPT20" };
        static readonly string[] PiNames = { "OFF", "ON" };

        readonly Dictionary<long, int[]> boards = new Dictionary<long, int[]>(); // board -> {ref, pi}
        readonly bool debug;
        readonly ListBox list = new ListBox { Dock = DockStyle.Fill };
        readonly ListBox log = new ListBox { Dock = DockStyle.Bottom, Height = 100 };
        readonly Window window;
        volatile bool ready;
        Window notice;
        Form noticeForm;

        public ServerForm(string title, IEnumerable<long> boardNumbers, bool debug)
        {
            this.debug = debug;
            foreach (long n in boardNumbers) boards[n] = new int[] { 0, 0 };
            Text = title;
            ClientSize = new Size(420, 200);
            StartPosition = FormStartPosition.Manual;
            Location = new Point(40, 320); // below the samples' window where no window manager places it
            Controls.Add(list);
            if (debug) { ClientSize = new Size(420, 300); Controls.Add(log); }
            Shown += (s, e) => { ShowBoards(); ready = true; };
            FormClosed += (s, e) => { window.Unregister(); if (notice != null) notice.Unregister(); };
            window = new Window(title, Proc);
        }

        long Proc(long msg, long wParam, long lParam)
        {
            long reply;
            lock (boards)
            {
                switch (msg)
                {
                    case WM_USER_STD: reply = Setting(wParam, 0, lParam, RefNames.Length); break;
                    case WM_USER_PIC: reply = Setting(wParam, 1, lParam, PiNames.Length); break;
                    case WM_USER_STATUS: reply = lParam == -1 ? (ready ? 1 : 0) : -1; break;
                    case WM_ACTIVATE: reply = 0; Ui(() => Activate()); break;
                    case WM_SYSCOMMAND:
                        reply = 0;
                        if (wParam == SC_MINIMIZE) Ui(() => WindowState = FormWindowState.Minimized);
                        break;
                    case WM_DESTROY:
                        reply = 0;
                        window.Unregister();
                        if (notice != null) notice.Unregister();
                        window.AfterReply = () => { if (!Ui(Close)) Environment.Exit(0); };
                        break;
                    default: reply = 0; break;
                }
            }
            if (debug) Ui(() => log.Items.Add(string.Format("msg 0x{0:X} wParam {1} lParam {2} -> {3}", msg, wParam, lParam, reply)));
            return reply;
        }

        /// <summary>lParam -1 reads the setting; 0 to count-1 sets it. -1 for an absent board or a bad value.</summary>
        long Setting(long board, int which, long value, int count)
        {
            int[] b;
            if (!boards.TryGetValue(board, out b)) return -1;
            if (value == -1) return b[which];
            if (value < 0 || value >= count) return -1;
            bool changed = b[which] != value;
            b[which] = (int)value;
            Ui(ShowBoards);
            if (changed && which == 1) Notify(string.Format("PI circuit of board #{0} is {1}.", board, PiNames[value]));
            return value;
        }

        /// <summary>Shows the "NACServer" message window, which OK and Enter close.</summary>
        void Notify(string text)
        {
            if (notice == null)
            {
                Window w = null;
                w = new Window("NACServer", (msg, wParam, lParam) =>
                {
                    if (msg == WM_ACTIVATE) Ui(() => { if (noticeForm != null) noticeForm.Activate(); });
                    if (Window.IsEnter(msg, wParam)) CloseNotice(w);
                    return 0;
                });
                notice = w;
            }
            Window current = notice;
            Ui(() =>
            {
                if (noticeForm == null)
                {
                    var ok = new Button { Text = "OK", Location = new Point(120, 60) };
                    noticeForm = new Form { Text = "NACServer", ClientSize = new Size(320, 100), AcceptButton = ok,
                        StartPosition = FormStartPosition.Manual, Location = new Point(500, 320) };
                    noticeForm.Controls.Add(new Label { Name = "text", AutoSize = true, Location = new Point(12, 20) });
                    noticeForm.Controls.Add(ok);
                    ok.Click += (s, e) => ok.FindForm().Close();
                    noticeForm.FormClosed += (s, e) => { CloseNotice(current); noticeForm = null; };
                    noticeForm.Show(this);
                }
                noticeForm.Controls["text"].Text = text;
            });
        }

        void CloseNotice(Window w)
        {
            lock (boards)
            {
                w.Unregister();
                if (notice == w) notice = null;
            }
            Ui(() => { if (noticeForm != null) noticeForm.Close(); });
        }

        void ShowBoards()
        {
            list.Items.Clear();
            lock (boards)
                foreach (var b in boards)
                    list.Items.Add(string.Format("Board #{0}   10MHz Ref: {1}   PI Circuit: {2}", b.Key, RefNames[b.Value[0]], PiNames[b.Value[1]]));
        }

        /// <summary>Runs the action on the window's thread; false when the window is not up.</summary>
        bool Ui(Action a)
        {
            if (!IsHandleCreated || IsDisposed) return false;
            try { BeginInvoke(a); } catch (InvalidOperationException) { return false; }
            return true;
        }

        /// <summary>
        /// /N serves board N alone under the title " #N"; /d or -d lists each message it answers. NAC_BOARDS
        /// gives the number of boards installed (default 2).
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            long board = -1, n;
            bool debug = false;
            foreach (string a in args)
            {
                if (a == "/d" || a == "-d") debug = true;
                else if (a.StartsWith("/") && long.TryParse(a.Substring(1), out n)) board = n;
            }
            int count;
            if (!int.TryParse(Environment.GetEnvironmentVariable("NAC_BOARDS"), out count)) count = 2;
            var numbers = new List<long>();
            for (n = 0; n < count; n++)
                if (board < 0 || board == n) numbers.Add(n);
            string title = "Network Analyzer Control Server" + (IntPtr.Size == 8 ? " (x64)" : "") + (board >= 0 ? " #" + board : "");
            Application.Run(new ServerForm(title, numbers, debug));
        }
    }
}
