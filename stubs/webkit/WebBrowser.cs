// Stand-in for the browser engine behind Mono's WebBrowser control, which this machine lacks: with
// MONO_BROWSER_ENGINE=webkit, Mono loads this assembly (mono-webkit) and creates Mono.WebKit.WebBrowser.
// It draws nothing: it fetches each page over HTTP and reads its title. Written in C#, because Visual
// Basic cannot implement IWebBrowser (BC31084). Every member the control does not need does nothing.
using System;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using Mono.WebBrowser;
using Mono.WebBrowser.DOM;

namespace Mono.WebKit
{
    public class WebBrowser : IWebBrowser, INavigation, IDocument
    {
        public bool Load(IntPtr handle, int width, int height)
        {
            // Mono's control makes its document, which DocumentTitle reads, only when asked after the page
            // is ready: this handler, added before any of the program's, asks first.
            var control = (System.Windows.Forms.WebBrowser)System.Windows.Forms.Control.FromHandle(handle);
            control.DocumentCompleted += (sender, e) => control.Document.ToString();
            return true;
        }

        public void Go(string url)
        {
            LoadStarted?.Invoke(this, new LoadStartedEventArgs(url, ""));
            var client = new WebClient { Encoding = Encoding.UTF8 };
            client.DownloadStringCompleted += (sender, e) =>
            {
                Url = url;
                // Title is taken from the first title tag found in the raw HTML by a
                // case-insensitive match and trimmed, where a real engine would read it from the
                // parsed page; a page with no title tag, or a failed download, leaves it empty,
                // and Url is set only here, when the download ends, even if it failed.
                Title = e.Error == null ? Regex.Match(e.Result, "<title>(.*?)</title>", RegexOptions.IgnoreCase | RegexOptions.Singleline).Groups[1].Value.Trim() : "";
                LoadCommited?.Invoke(this, new LoadCommitedEventArgs(url));
                LoadFinished?.Invoke(this, new LoadFinishedEventArgs(url));
            };
            // Go returns before the page arrives, and the commit and finish events are then raised
            // back to back, with no progress or status events in between.
            client.DownloadStringAsync(new Uri(url));
        }

        public string Title { get; set; }
        public string Url { get; set; }
        public INavigation Navigation => this;
        public IDocument Document => this;

        public event LoadStartedEventHandler LoadStarted;
        public event LoadCommitedEventHandler LoadCommited;
        public event LoadFinishedEventHandler LoadFinished;
        public event NodeEventHandler KeyDown, KeyPress, KeyUp, MouseClick, MouseDoubleClick, MouseDown, MouseEnter, MouseLeave, MouseMove, MouseUp, Click, DoubleClick, MouseOver, OnFocus, OnBlur;
        public event EventHandler Focus, LoadStopped;
        public event CreateNewWindowEventHandler CreateNewWindow;
        public event AlertEventHandler Alert;
        public event ProgressChangedEventHandler ProgressChanged;
        public event StatusChangedEventHandler StatusChanged;
        public event SecurityChangedEventHandler SecurityChanged;
        public event ContextMenuEventHandler ContextMenuShown;
        public event NavigationRequestedEventHandler NavigationRequested;

        public void Shutdown() { }
        public void FocusIn(FocusOption focus) { }
        public void FocusOut() { }
        public void Activate() { }
        public void Deactivate() { }
        public void Resize(int width, int height) { }
        public void Render(byte[] data) { }
        public void Render(string html) { }
        public void Render(string html, string uri, string contentType) { }
        public void ExecuteScript(string script) { }
        public bool Initialized => false;
        public IWindow Window => null;
        public bool Offline { get; set; }

        public bool Back() => false;
        public bool Forward() => false;
        public void Home() { }
        public void Reload() { }
        // Mono's control asks for a reload whenever a modal dialog disables or enables its window; loading
        // the page again would raise its DocumentCompleted once more, so this does nothing.
        public void Reload(ReloadOption option) { }
        public void Stop() { }
        public void Go(int index) { }
        public void Go(int index, bool relative) { }
        /// <summary>
        /// The load flags are ignored here, where a real engine would apply them to the load.
        /// </summary>
        public void Go(string url, LoadFlags flags) => Go(url);
        public bool CanGoBack => false;
        public bool CanGoForward => false;
        public int HistoryCount => 0;

        public IAttribute CreateAttribute(string name) => null;
        public IElement CreateElement(string tagName) => null;
        public IElement GetElementById(string id) => null;
        public IElement GetElement(int x, int y) => null;
        public IElementCollection GetElementsByTagName(string name) => null;
        public void Write(string text) { }
        public string InvokeScript(string script) => null;
        public IElement Active => null;
        public string ActiveLinkColor { get; set; }
        public IElementCollection Anchors => null;
        public IElementCollection Applets => null;
        public string Background { get; set; }
        public string BackColor { get; set; }
        public IElement Body => null;
        public string Charset { get; set; }
        public string Cookie { get; set; }
        public IElement DocumentElement => null;
        public IDocumentType DocType => null;
        public string Domain => null;
        public string ForeColor { get; set; }
        public IElementCollection Forms => null;
        public IElementCollection Images => null;
        public IDOMImplementation Implementation => null;
        public string LinkColor { get; set; }
        public IElementCollection Links => null;
        public IStylesheetList Stylesheets => null;
        public string VisitedLinkColor { get; set; }

        public INode InsertBefore(INode newChild, INode refChild) => null;
        public INode ReplaceChild(INode newChild, INode oldChild) => null;
        public INode RemoveChild(INode child) => null;
        public INode AppendChild(INode child) => null;
        public void FireEvent(string eventName) { }
        public void AttachEventHandler(string eventName, EventHandler handler) { }
        public void DetachEventHandler(string eventName, EventHandler handler) { }
        public void AttachEventHandler(string eventName, Delegate handler) { }
        public void DetachEventHandler(string eventName, Delegate handler) { }
        public IAttributeCollection Attributes => null;
        public INodeList ChildNodes => null;
        public INode FirstChild => null;
        public INode LastChild => null;
        public string LocalName => null;
        public INode Next => null;
        public IDocument Owner => null;
        public INode Parent => null;
        public INode Previous => null;
        public NodeType Type => NodeType.Document;
        public string Value { get; set; }
        public IntPtr AccessibleObject => IntPtr.Zero;
    }
}
