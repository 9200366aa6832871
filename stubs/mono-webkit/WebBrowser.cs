// Stand-in for a web engine. Mono's System.Windows.Forms.WebBrowser hands its work to the engine that
// Mono.WebBrowser.Manager loads (MONO_BROWSER_ENGINE=webkit loads this assembly), and Debian ships none.
// This one fetches pages and reports their address and title; it draws nothing and runs no script.
// It is C# because Visual Basic cannot implement IWebBrowser (its CreateNewWindow delegate returns a value).
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Reflection;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Mono.WebBrowser;
using Mono.WebBrowser.DOM;

namespace Mono.WebKit
{
    public class WebBrowser : IWebBrowser, INavigation
    {
        Control control;
        readonly List<Uri> history = new List<Uri>();
        int current = -1;
        string title = "", url;

        public bool Load(IntPtr handle, int width, int height) { control = Control.FromHandle(handle); return true; }

        public INavigation Navigation => this;
        public IDocument Document => (IDocument) new DocumentProxy(this).GetTransparentProxy();
        public bool CanGoBack => current > 0;

        public void Go(string address)
        {
            if (!address.Contains("://") && !address.StartsWith("about:")) address = "http://" + address;
            Uri uri;
            if (!Uri.TryCreate(address, UriKind.Absolute, out uri)) uri = new Uri("about:blank");
            if (current < 0 || !uri.Equals(history[current])) {
                history.RemoveRange(current + 1, history.Count - current - 1);
                history.Add(uri);
                current++;
            }
            Show();
        }

        public bool Back()
        {
            if (!CanGoBack) return false;
            current--;
            Show();
            return true;
        }

        // Loads the current history entry once the caller has returned, as an engine does.
        void Show()
        {
            int entry = current;
            control.BeginInvoke(new MethodInvoker(delegate { LoadNow(entry); }));
        }

        void LoadNow(int entry)
        {
            Uri uri = history[entry];
            string html = "";
            try {
                using (WebResponse response = WebRequest.Create(uri).GetResponse())
                using (StreamReader reader = new StreamReader(response.GetResponseStream())) {
                    html = reader.ReadToEnd();
                    uri = history[entry] = response.ResponseUri;
                }
            } catch (System.Exception) {
                // What can't be fetched shows as an empty page, as an engine's error page would.
            }
            Match match = Regex.Match(html, "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            title = match.Success ? match.Groups[1].Value.Trim() : "";
            url = uri.AbsoluteUri;
            if (LoadStarted != null) LoadStarted(this, new LoadStartedEventArgs(url, ""));
            if (LoadCommited != null) LoadCommited(this, new LoadCommitedEventArgs(url));
            if (LoadFinished != null) LoadFinished(this, new LoadFinishedEventArgs(url));
            // Mono's control reads the title only through its Document, and leaves these two events to the engine.
            _ = ((System.Windows.Forms.WebBrowser) control).Document;
            Raise("OnDocumentTitleChanged");
            Raise("OnCanGoBackChanged");
            Match popup = Regex.Match(html, @"window\.open\(\s*['""]([^'""]*)['""]");
            if (popup.Success && (CreateNewWindow == null || !CreateNewWindow(this, new CreateNewWindowEventArgs(false))))
                Go(new Uri(uri, popup.Groups[1].Value).AbsoluteUri);
        }

        void Raise(string method)
        {
            typeof(System.Windows.Forms.WebBrowser).GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic)
                .Invoke(control, new object[] { EventArgs.Empty });
        }

        // Of IDocument's members only Title and Url are read.
        class DocumentProxy : RealProxy
        {
            readonly WebBrowser browser;
            public DocumentProxy(WebBrowser browser) : base(typeof(IDocument)) { this.browser = browser; }
            public override IMessage Invoke(IMessage message)
            {
                IMethodCallMessage call = (IMethodCallMessage) message;
                object result = call.MethodName == "get_Title" ? browser.title : call.MethodName == "get_Url" ? browser.url : null;
                return new ReturnMessage(result, null, 0, call.LogicalCallContext, call);
            }
        }

        public event CreateNewWindowEventHandler CreateNewWindow;
        public event LoadStartedEventHandler LoadStarted;
        public event LoadCommitedEventHandler LoadCommited;
        public event LoadFinishedEventHandler LoadFinished;

        // The rest of the engine's surface: never called by the control's jobs.
#pragma warning disable 67
        public void Shutdown() { }
        public void FocusIn(FocusOption focus) { }
        public void FocusOut() { }
        public void Activate() { }
        public void Deactivate() { }
        public void Resize(int width, int height) { }
        public void Render(byte[] content) { }
        public void Render(string html) { }
        public void Render(string html, string uri, string contentType) { }
        public void ExecuteScript(string script) { }
        public bool Initialized => false;
        public IWindow Window => null;
        public bool Offline { get; set; }
        public bool CanGoForward => false;
        public int HistoryCount => 0;
        public bool Forward() { return false; }
        public void Home() { }
        public void Reload() { }
        public void Reload(ReloadOption option) { }
        public void Stop() { }
        public void Go(int index) { }
        public void Go(int index, bool relative) { }
        public void Go(string address, LoadFlags flags) { }
        public event NodeEventHandler KeyDown, KeyPress, KeyUp, MouseClick, MouseDoubleClick, MouseDown,
            MouseEnter, MouseLeave, MouseMove, MouseUp;
        public event EventHandler Focus;
        public event AlertEventHandler Alert;
        public event ProgressChangedEventHandler ProgressChanged;
        public event StatusChangedEventHandler StatusChanged;
        public event SecurityChangedEventHandler SecurityChanged;
        public event ContextMenuEventHandler ContextMenuShown;
        public event NavigationRequestedEventHandler NavigationRequested;
    }
}
