// Stand-in HTML engine for Mono's WebBrowser control (Mono.WebBrowser.IWebBrowser), loaded when
// MONO_BROWSER_ENGINE=webkit. It draws nothing: Navigation.Go reads the local file or fetches the http URL,
// keeps it as the Document (whose Title is the page's <title>) and raises LoadStarted, LoadCommited and
// LoadFinished in that order, from the message loop as a real engine does. Members nothing calls throw.
using System;
using System.IO;
using System.Net;
using System.Windows.Forms;
using Mono.WebBrowser;
using Mono.WebBrowser.DOM;

namespace Mono.WebKit
{
	public class WebBrowser : IWebBrowser, INavigation
	{
		Document document;
		int loadCount;

		public bool Load (IntPtr handle, int width, int height) { return true; }
		public void Shutdown () { }
		public void FocusIn (FocusOption focus) { }
		public void FocusOut () { }
		public void Activate () { }
		public void Deactivate () { }
		public void Resize (int width, int height) { }
		public void Render (byte[] data) { throw new NotImplementedException (); }
		public void Render (string html) { throw new NotImplementedException (); }
		public void Render (string html, string uri, string contentType) { throw new NotImplementedException (); }
		public void ExecuteScript (string script) { throw new NotImplementedException (); }

		public bool Initialized { get { return true; } }
		public IWindow Window { get { throw new NotImplementedException (); } }
		public IDocument Document { get { return document; } }
		public bool Offline { get; set; }
		public INavigation Navigation { get { return this; } }

		public event NodeEventHandler KeyDown, KeyPress, KeyUp, MouseClick, MouseDoubleClick, MouseDown, MouseEnter, MouseLeave, MouseMove, MouseUp;
		public event EventHandler Focus;
		public event CreateNewWindowEventHandler CreateNewWindow;
		public event AlertEventHandler Alert;
		public event LoadStartedEventHandler LoadStarted;
		public event LoadCommitedEventHandler LoadCommited;
		public event ProgressChangedEventHandler ProgressChanged;
		public event LoadFinishedEventHandler LoadFinished;
		public event StatusChangedEventHandler StatusChanged;
		public event SecurityChangedEventHandler SecurityChanged;
		public event ContextMenuEventHandler ContextMenuShown;
		public event NavigationRequestedEventHandler NavigationRequested;

		// Navigation: only Go (url) loads; no page history is kept.
		public bool CanGoBack { get { return false; } }
		public bool CanGoForward { get { return false; } }
		public int HistoryCount { get { return 0; } }
		public bool Back () { throw new NotImplementedException (); }
		public bool Forward () { throw new NotImplementedException (); }
		public void Home () { throw new NotImplementedException (); }
		// Mono's control calls Reload to repaint whenever it is shown; the page drawn is nothing, so it stays as loaded.
		public void Reload () { }
		public void Reload (ReloadOption option) { }
		public void Go (int index) { throw new NotImplementedException (); }
		public void Go (int index, bool relative) { throw new NotImplementedException (); }
		public void Go (string url, LoadFlags flags) { Go (url); }

		public void Stop ()
		{
			loadCount++;
		}

		public void Go (string url)
		{
			// A newer navigation cancels one still waiting, as in a browser.
			// The page loads from a timer of the calling thread, so the message loop keeps running between loads.
			int load = ++loadCount;
			Timer timer = new Timer ();
			timer.Interval = 1;
			timer.Tick += delegate {
				timer.Dispose ();
				if (load == loadCount)
					LoadPage (url);
			};
			timer.Start ();
		}

		void LoadPage (string url)
		{
			bool isWeb = url.StartsWith ("http://", StringComparison.OrdinalIgnoreCase) || url.StartsWith ("https://", StringComparison.OrdinalIgnoreCase);
			string path = url, uri;
			if (isWeb) {
				uri = new Uri (url).AbsoluteUri;
			} else {
				if (path.StartsWith ("file:", StringComparison.OrdinalIgnoreCase))
					path = new Uri (path).LocalPath;
				path = Path.GetFullPath (path.Replace ('\\', Path.DirectorySeparatorChar));
				uri = new Uri (path).AbsoluteUri;
			}
			LoadStartedEventArgs started = new LoadStartedEventArgs (uri, "");
			if (LoadStarted != null)
				LoadStarted (this, started);
			if (started.Cancel)
				return;
			string text = "";
			try {
				if (isWeb) {
					using (WebClient client = new WebClient ())
						text = client.DownloadString (uri);
				} else {
					text = File.ReadAllText (path);
				}
			} catch (WebException ex) {
				// An error page from the server is still the page shown.
				if (ex.Response != null)
					using (StreamReader reader = new StreamReader (ex.Response.GetResponseStream ()))
						text = reader.ReadToEnd ();
			} catch (IOException) {
			} catch (UnauthorizedAccessException) {
			}
			document = new Document (uri, text);
			if (LoadCommited != null)
				LoadCommited (this, new LoadCommitedEventArgs (uri));
			if (LoadFinished != null)
				LoadFinished (this, new LoadFinishedEventArgs (uri));
		}
	}
}
