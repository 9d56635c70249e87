// A stand-in browser engine, not a real one: Mono's WebBrowser control loads it through its own plug point
// (MONO_BROWSER_ENGINE=webkit, assembly mono-webkit), since Debian ships no engine. It keeps the history,
// reads documents through WebRequest, one chunk per timer tick, and shows the beginning of their text unrendered.
// It is C#, as Visual Basic cannot declare IWebBrowser.CreateNewWindow, whose delegate returns a Boolean.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Windows.Forms;
using Mono.WebBrowser;
using Mono.WebBrowser.DOM;

namespace Mono.WebKit
{
    public class WebBrowser : IWebBrowser, INavigation
    {
        readonly List<string> history = new List<string>();
        int current = -1;
        readonly Timer timer = new Timer { Interval = 50 };
        // Mono's TextBox takes about a second for each 32 KB of most texts, so it shows only their beginning.
        const int Shown = 32768;
        readonly TextBox view = new TextBox { Multiline = true, ReadOnly = true, Dock = DockStyle.Fill };
        const int ChunkSize = 16384;
        readonly byte[] chunk = new byte[ChunkSize];
        readonly char[] chars = new char[Encoding.UTF8.GetMaxCharCount(ChunkSize)];
        Decoder decoder;
        string loading;
        WebResponse response;
        Stream stream;
        int read;

        public bool Load(IntPtr handle, int width, int height)
        {
            Control.FromHandle(handle).Controls.Add(view);
            timer.Tick += ReadChunk;
            return true;
        }

        public void Go(string url)
        {
            if (!Uri.TryCreate(url, UriKind.Absolute, out Uri _)) return;
            history.RemoveRange(current + 1, history.Count - current - 1);
            history.Add(url);
            MoveTo(history.Count - 1);
        }

        public void Go(int index, bool relative)
        {
            MoveTo(relative ? current + index : index);
        }

        bool MoveTo(int index)
        {
            if (index < 0 || index >= history.Count) return false;
            current = index;
            Open(history[current]);
            return true;
        }

        void Open(string url)
        {
            Stop();
            view.Clear();
            LoadStarted?.Invoke(this, new LoadStartedEventArgs(url, null));
            LoadCommited?.Invoke(this, new LoadCommitedEventArgs(url));
            loading = url;
            read = 0;
            decoder = Encoding.UTF8.GetDecoder();
            try
            {
                if (url != "about:blank")
                {
                    response = WebRequest.Create(url).GetResponse();
                    stream = response.GetResponseStream();
                    timer.Start();
                    return;
                }
            }
            catch (System.Exception e)
            {
                StatusChanged?.Invoke(this, new StatusChangedEventArgs(e.Message, 0));
            }
            Stop();
        }

        void ReadChunk(object sender, EventArgs e)
        {
            int count = stream.Read(chunk, 0, chunk.Length);
            if (count == 0)
            {
                Stop();
                return;
            }
            read += count;
            if (view.TextLength < Shown) view.AppendText(new string(chars, 0, decoder.GetChars(chunk, 0, count, chars, 0)));
            ProgressChanged?.Invoke(this, new ProgressChangedEventArgs(read, (int)response.ContentLength));
        }

        public void Stop()
        {
            if (loading == null) return;
            timer.Stop();
            response?.Close();
            response = null;
            stream = null;
            string url = loading;
            loading = null;
            LoadFinished?.Invoke(this, new LoadFinishedEventArgs(url));
        }

        public bool Back() => MoveTo(current - 1);
        public bool Forward() => MoveTo(current + 1);
        public void Go(int index) => MoveTo(index);
        /// <summary>
        /// The flags are ignored in this stub, so options such as bypassing the cache have no
        /// effect, whereas a real engine applies them to the load.
        /// </summary>
        public void Go(string url, LoadFlags flags) => Go(url);
        public void Home() => Go("about:blank");
        public void Reload() => MoveTo(current);
        /// <summary>
        /// The reload option is ignored in this stub, so every reload is a plain one, whereas a
        /// real engine can, for example, bypass its cache.
        /// </summary>
        public void Reload(ReloadOption option) => Reload();
        public bool CanGoBack => current > 0;
        public bool CanGoForward => current < history.Count - 1;
        public int HistoryCount => history.Count;
        public INavigation Navigation => this;
        public void Shutdown() => timer.Dispose();

        public event LoadStartedEventHandler LoadStarted;
        public event LoadCommitedEventHandler LoadCommited;
        public event ProgressChangedEventHandler ProgressChanged;
        public event LoadFinishedEventHandler LoadFinished;
        public event StatusChangedEventHandler StatusChanged;

        // Only for the interface: this engine has no script, DOM, focus or rendering of its own.
        public event NodeEventHandler KeyDown, KeyPress, KeyUp, MouseClick, MouseDoubleClick, MouseDown, MouseEnter, MouseLeave, MouseMove, MouseUp;
        public event EventHandler Focus;
        public event CreateNewWindowEventHandler CreateNewWindow;
        public event AlertEventHandler Alert;
        public event SecurityChangedEventHandler SecurityChanged;
        public event ContextMenuEventHandler ContextMenuShown;
        public event NavigationRequestedEventHandler NavigationRequested;
        public bool Initialized => true;
        public IWindow Window => null;
        public IDocument Document => null;
        public bool Offline { get; set; }
        public void FocusIn(FocusOption focus) { }
        public void FocusOut() { }
        public void Activate() { }
        public void Deactivate() { }
        public void Resize(int width, int height) { }
        public void Render(byte[] data) { }
        public void Render(string html) { }
        public void Render(string html, string uri, string contentType) { }
        public void ExecuteScript(string script) { }
    }
}
