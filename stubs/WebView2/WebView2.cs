// Stand-in for Microsoft.Web.WebView2.WinForms.WebView2 and Microsoft.Web.WebView2.Core: the Edge renderer
// can't be had here, so no page is rendered and no script runs. The control keeps what the real one is
// told (the address, each script, each message posted to the page) and gives the page's side to its
// caller: PostFromPage raises WebMessageReceived as the page's window.chrome.webview.postMessage would.
// Navigating raises DOMContentLoaded. Only the members the suite calls.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Threading.Tasks;
using System.Windows.Forms;
using Microsoft.Web.WebView2.Core;

namespace Microsoft.Web.WebView2.Core
{
    /// <summary>
    /// iconStream is ignored, so the item keeps only its label and kind.
    /// </summary>
    public enum CoreWebView2ContextMenuItemKind { Command, CheckBox, Radio, Separator, Submenu }

    public class CoreWebView2EnvironmentOptions { }

    public class CoreWebView2Environment
    {
        public string BrowserExecutableFolder { get; private set; }
        public string UserDataFolder { get; private set; }
        public static Task<CoreWebView2Environment> CreateAsync(string browserExecutableFolder = null, string userDataFolder = null, CoreWebView2EnvironmentOptions options = null)
            => Task.FromResult(new CoreWebView2Environment { BrowserExecutableFolder = browserExecutableFolder, UserDataFolder = userDataFolder });
        public CoreWebView2ContextMenuItem CreateContextMenuItem(string label, Stream iconStream, CoreWebView2ContextMenuItemKind kind)
            => new CoreWebView2ContextMenuItem { Label = label, Kind = kind };
    }

    public class CoreWebView2ContextMenuItem
    {
        public string Label { get; set; }
        public CoreWebView2ContextMenuItemKind Kind { get; set; }
        public event EventHandler<object> CustomItemSelected;
        /// <summary>The user picks this item.</summary>
        public void Select() => CustomItemSelected?.Invoke(this, null);
    }

    public class CoreWebView2ContextMenuRequestedEventArgs : EventArgs
    {
        /// <summary>
        /// The list starts empty in this stub, whereas WebView2 fills it with the page's default
        /// menu items before the handlers run.
        /// </summary>
        public IList<CoreWebView2ContextMenuItem> MenuItems { get; } = new List<CoreWebView2ContextMenuItem>();
        public bool Handled { get; set; }
    }

    public class CoreWebView2DOMContentLoadedEventArgs : EventArgs { public ulong NavigationId { get; set; } }

    public class CoreWebView2WebMessageReceivedEventArgs : EventArgs
    {
        readonly string message;
        internal CoreWebView2WebMessageReceivedEventArgs(string source, string message) { Source = source; this.message = message; }
        public string Source { get; }
        /// <summary>The message as the page posted it: a string posted is given here JSON-quoted.</summary>
        public string WebMessageAsJson => Newtonsoft_Quote(message);
        /// <summary>
        /// Gives back the message whatever was posted, whereas WebView2 throws when the page posted
        /// something other than a string.
        /// </summary>
        public string TryGetWebMessageAsString() => message;
        /// <summary>
        /// A message starting with { or [ passes through unchanged and anything else is quoted, so
        /// a posted string beginning with a brace comes back unquoted, unlike WebView2, which
        /// quotes every posted string.
        /// </summary>
        static string Newtonsoft_Quote(string s)
        {
            var t = (s ?? "").TrimStart();
            if (t.StartsWith("{") || t.StartsWith("[")) return s;
            return "\"" + (s ?? "").Replace("\\", "\\\\").Replace("\"", "\\\"").Replace("\n", "\\n").Replace("\r", "\\r") + "\"";
        }
    }

    public class CoreWebView2
    {
        internal CoreWebView2(CoreWebView2Environment env) { Environment = env; }
        public CoreWebView2Environment Environment { get; }
        public string Source { get; private set; } = "about:blank";
        /// <summary>Each script handed to ExecuteScriptAsync, in order.</summary>
        public List<string> ExecutedScripts { get; } = new List<string>();
        /// <summary>Each message posted to the page, in order.</summary>
        public List<string> PostedMessages { get; } = new List<string>();
        public event EventHandler<CoreWebView2WebMessageReceivedEventArgs> WebMessageReceived;
        public event EventHandler<CoreWebView2DOMContentLoadedEventArgs> DOMContentLoaded;
        public event EventHandler<CoreWebView2ContextMenuRequestedEventArgs> ContextMenuRequested;

        public void Navigate(string uri)
        {
            Source = uri;
            DOMContentLoaded?.Invoke(this, new CoreWebView2DOMContentLoadedEventArgs());
        }
        public void NavigateToString(string html) => Navigate("data:text/html," + html);
        /// <summary>
        /// Runs nothing and always answers the JSON text null, whereas WebView2 returns the
        /// script's result as JSON.
        /// </summary>
        public Task<string> ExecuteScriptAsync(string javaScript) { ExecutedScripts.Add(javaScript); return Task.FromResult("null"); }
        public void PostWebMessageAsString(string webMessageAsString) => PostedMessages.Add(webMessageAsString);
        public void PostWebMessageAsJson(string webMessageAsJson) => PostedMessages.Add(webMessageAsJson);
        /// <summary>Objects handed to the page's script as chrome.webview.hostObjects.&lt;name&gt;.</summary>
        public Dictionary<string, object> HostObjects { get; } = new Dictionary<string, object>();
        public void AddHostObjectToScript(string name, object rawObject) => HostObjects[name] = rawObject;

        /// <summary>The page's side: window.chrome.webview.postMessage(message).</summary>
        public void PostFromPage(string message) => WebMessageReceived?.Invoke(this, new CoreWebView2WebMessageReceivedEventArgs(Source, message));
        /// <summary>The user right-clicks the page; the handlers may rebuild the menu, which is returned.</summary>
        public IList<CoreWebView2ContextMenuItem> OpenContextMenu()
        {
            var e = new CoreWebView2ContextMenuRequestedEventArgs();
            ContextMenuRequested?.Invoke(this, e);
            return e.MenuItems;
        }
    }

    public class CoreWebView2CreationProperties
    {
        public string BrowserExecutableFolder { get; set; }
        public string UserDataFolder { get; set; }
    }
}

namespace Microsoft.Web.WebView2.WinForms
{
    public class CoreWebView2CreationProperties : Core.CoreWebView2CreationProperties { }

    public class WebView2 : Control, ISupportInitialize
    {
        public bool AllowExternalDrop { get; set; } = true;
        public CoreWebView2CreationProperties CreationProperties { get; set; }
        public Color DefaultBackgroundColor { get; set; } = Color.White;
        public double ZoomFactor { get; set; } = 1d;
        public CoreWebView2 CoreWebView2 { get; private set; }
        public Uri Source
        {
            get => CoreWebView2 == null ? null : new Uri(CoreWebView2.Source);
            set { EnsureCoreWebView2Async().Wait(); CoreWebView2.Navigate(value.ToString()); }
        }
        public event EventHandler<EventArgs> CoreWebView2InitializationCompleted;

        public async Task EnsureCoreWebView2Async(CoreWebView2Environment environment = null)
        {
            if (CoreWebView2 != null) return;
            CoreWebView2 = new CoreWebView2(environment ?? await CoreWebView2Environment.CreateAsync(CreationProperties?.BrowserExecutableFolder, CreationProperties?.UserDataFolder));
            CoreWebView2InitializationCompleted?.Invoke(this, EventArgs.Empty);
        }
        public Task<string> ExecuteScriptAsync(string script) => CoreWebView2.ExecuteScriptAsync(script);
        public void BeginInit() { }
        public void EndInit() { }
    }
}
