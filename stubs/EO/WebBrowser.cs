// Stand-in for the EO.WebBrowser browser engine (namespaces EO.WebBrowser, EO.WinForm, EO.Base), which is
// not served. A plain stand-in: it renders nothing and runs no script. A WebView keeps the URL, title and
// HTML it is given, reads file:// pages from disk and http(s) pages from this machine only (no other
// network is reached), and raises LoadCompleted or LoadFailed. The page's calls into the host
// (JSExtInvoke) are raised when the host asks through InvokeJSExtension.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Net;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace EO.Base
{
    public static class Runtime
    {
        public static bool EnableEOWP { get; set; }
    }
}

namespace EO.WebBrowser
{
    public static class Runtime
    {
        /// <summary>
        /// The key is ignored in this stub, while EO.WebBrowser records it as the licence for the
        /// engine.
        /// </summary>
        public static void AddLicense(string license) { }
    }

    public enum ErrorCode { None, InvalidUrl, FileNotFound, NetworkError, HttpError }

    public class LoadCompletedEventArgs : EventArgs
    {
        public LoadCompletedEventArgs(string url) { Url = url; }
        public string Url { get; }
    }

    public class LoadFailedEventArgs : EventArgs
    {
        public LoadFailedEventArgs(string url, ErrorCode errorCode, string errorMessage)
        {
            Url = url; ErrorCode = errorCode; ErrorMessage = errorMessage;
        }
        public string Url { get; }
        public ErrorCode ErrorCode { get; }
        public string ErrorMessage { get; }
    }

    public class JSExtInvokeArgs : EventArgs
    {
        public JSExtInvokeArgs(string functionName, object[] arguments)
        {
            FunctionName = functionName; Arguments = arguments;
        }
        public string FunctionName { get; }
        public object[] Arguments { get; }
        public object ReturnValue { get; set; }
    }

    public class RequestPermissionEventArgs : EventArgs
    {
        public bool? Allowed { get; private set; }
        public void Allow() { Allowed = true; }
        public void Deny() { Allowed = false; }
    }

    public class NewWindowEventArgs : EventArgs
    {
        public NewWindowEventArgs(WebView webView) { WebView = webView; }
        public WebView WebView { get; }
        public bool Accepted { get; set; }
    }

    public class DownloadItem
    {
        public DownloadItem(string fullPath) { FullPath = fullPath; }
        public string FullPath { get; }
    }

    public class DownloadEventArgs : EventArgs
    {
        public DownloadEventArgs(DownloadItem item) { Item = item; }
        public DownloadItem Item { get; }
    }

    public class WebView : Component
    {
        private string _url = "";
        private readonly List<string> _scripts = new List<string>();

        public event EventHandler<LoadCompletedEventArgs> LoadCompleted;
        public event EventHandler<LoadFailedEventArgs> LoadFailed;
        public event EventHandler<JSExtInvokeArgs> JSExtInvoke;
        public event EventHandler UrlChanged;
#pragma warning disable CS0067 // raised by what a page does (permissions, pop-ups, downloads): this engine runs no page
        public event EventHandler<RequestPermissionEventArgs> RequestPermissions;
        public event EventHandler<NewWindowEventArgs> NewWindow;
        public event EventHandler<DownloadEventArgs> DownloadCompleted;
        public event EventHandler Closed;
#pragma warning restore CS0067

        /// <summary>Setting a non-empty URL loads it.</summary>
        public string Url
        {
            get { return _url; }
            set
            {
                SetUrl(value ?? "");
                if (_url.Length > 0) Load(_url);
            }
        }

        public string Title { get; set; }
        /// <summary>The HTML of the page last loaded.</summary>
        public string Html { get; private set; }
        /// <summary>
        /// Only stored in this stub, since nothing is drawn, while a real EO.WebBrowser view scales
        /// the rendered page by it.
        /// </summary>
        public double ZoomFactor { get; set; } = 1.0;
        public object InputMsgFilter { get; set; }
        public object ObjectForScripting { get; set; }
        /// <summary>Ready once a WebControl holds this view.</summary>
        public bool IsReady => Host != null;
        /// <summary>Every script queued, in order; none is run.</summary>
        public IList<string> QueuedScripts => _scripts.AsReadOnly();

        internal EO.WinForm.WebControl Host { get; set; }

        public void LoadUrl(string url) { Url = url; }

        public void LoadHtml(string html, string baseUrl = null)
        {
            SetUrl(baseUrl ?? "about:blank");
            Show(html ?? "");
        }

        public void QueueScriptTask(string script) { _scripts.Add(script); }

        /// <summary>The page calls the host: raises JSExtInvoke and gives back the handler's ReturnValue.</summary>
        public object InvokeJSExtension(string functionName, params object[] args)
        {
            var e = new JSExtInvokeArgs(functionName, args ?? new object[0]);
            JSExtInvoke?.Invoke(this, e);
            return e.ReturnValue;
        }

        private void SetUrl(string url)
        {
            if (url == _url) return;
            _url = url;
            UrlChanged?.Invoke(this, EventArgs.Empty);
        }

        private void Load(string url)
        {
            Uri uri;
            if (!Uri.TryCreate(url, UriKind.Absolute, out uri)) { Fail(url, ErrorCode.InvalidUrl, "Not an absolute URL."); return; }
            string html;
            try
            {
                if (uri.IsFile) html = File.ReadAllText(uri.LocalPath);
                else if (uri.Scheme == "about") html = "";
                else if (uri.Scheme != Uri.UriSchemeHttp && uri.Scheme != Uri.UriSchemeHttps) { Fail(url, ErrorCode.InvalidUrl, "Unsupported scheme " + uri.Scheme + "."); return; }
                else if (!uri.IsLoopback) { Fail(url, ErrorCode.NetworkError, "This engine reaches only this machine."); return; }
                else
                {
                    var request = (HttpWebRequest)WebRequest.Create(uri);
                    request.Timeout = 10000;
                    using (var response = request.GetResponse())
                    using (var reader = new StreamReader(response.GetResponseStream())) html = reader.ReadToEnd();
                }
            }
            catch (FileNotFoundException ex) { Fail(url, ErrorCode.FileNotFound, ex.Message); return; }
            catch (DirectoryNotFoundException ex) { Fail(url, ErrorCode.FileNotFound, ex.Message); return; }
            catch (WebException ex) { Fail(url, ex.Response != null ? ErrorCode.HttpError : ErrorCode.NetworkError, ex.Message); return; }
            Show(html);
        }

        private void Show(string html)
        {
            Html = html;
            // The title is matched by pattern in the raw HTML, falling back to the URL. A browser
            // engine reads it from the parsed document instead, so a title that script would set
            // is not seen here.
            var title = Regex.Match(html, "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            Title = title.Success ? WebUtility.HtmlDecode(title.Groups[1].Value.Trim()) : _url;
            LoadCompleted?.Invoke(this, new LoadCompletedEventArgs(_url));
        }

        private void Fail(string url, ErrorCode code, string message)
        {
            Html = null;
            LoadFailed?.Invoke(this, new LoadFailedEventArgs(url, code, message));
        }
    }
}

namespace EO.WinForm
{
    /// <summary>The control that hosts a WebView; it draws nothing of the page.</summary>
    public class WebControl : Control
    {
        private EO.WebBrowser.WebView _webView;

        public EO.WebBrowser.WebView WebView
        {
            get { return _webView; }
            set
            {
                if (_webView != null && _webView.Host == this) _webView.Host = null;
                _webView = value;
                if (value != null) value.Host = this;
            }
        }
    }
}
