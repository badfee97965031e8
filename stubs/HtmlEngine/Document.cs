// Stand-in HTML engine: the loaded page (Mono.WebBrowser.DOM.IDocument). It builds no DOM; it holds the page's
// address and text and gives the text of its <title> as Title. Members nothing calls throw.
using System;
using System.Net;
using System.Text.RegularExpressions;
using Mono.WebBrowser.DOM;

namespace Mono.WebKit
{
	public class Document : IDocument
	{
		readonly string text;

		public Document (string url, string text)
		{
			Url = url;
			this.text = text;
		}

		public string Url { get; private set; }

		public string Title {
			get {
				// The title is found by a text match on the raw page rather than from a parsed
				// DOM, so a <title> inside a comment or script also matches here, unlike in a
				// browser's parsed document.
				Match match = Regex.Match (text, "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
				if (!match.Success)
					return "";
				return Regex.Replace (WebUtility.HtmlDecode (match.Groups [1].Value), @"\s+", " ").Trim ();
			}
			// Setting the title throws in this stub, whereas in an HTML DOM the document title can
			// be set.
			set { throw new NotImplementedException (); }
		}

		public IElement Active { get { throw new NotImplementedException (); } }
		public string ActiveLinkColor { get { throw new NotImplementedException (); } set { throw new NotImplementedException (); } }
		public IElementCollection Anchors { get { throw new NotImplementedException (); } }
		public IElementCollection Applets { get { throw new NotImplementedException (); } }
		public string Background { get { throw new NotImplementedException (); } set { throw new NotImplementedException (); } }
		public string BackColor { get { throw new NotImplementedException (); } set { throw new NotImplementedException (); } }
		public IElement Body { get { throw new NotImplementedException (); } }
		public string Charset { get { throw new NotImplementedException (); } set { throw new NotImplementedException (); } }
		public string Cookie { get { throw new NotImplementedException (); } set { throw new NotImplementedException (); } }
		public IElement DocumentElement { get { throw new NotImplementedException (); } }
		public IDocumentType DocType { get { throw new NotImplementedException (); } }
		public string Domain { get { throw new NotImplementedException (); } }
		public string ForeColor { get { throw new NotImplementedException (); } set { throw new NotImplementedException (); } }
		public IElementCollection Forms { get { throw new NotImplementedException (); } }
		public IElementCollection Images { get { throw new NotImplementedException (); } }
		public IDOMImplementation Implementation { get { throw new NotImplementedException (); } }
		public string LinkColor { get { throw new NotImplementedException (); } set { throw new NotImplementedException (); } }
		public IElementCollection Links { get { throw new NotImplementedException (); } }
		public IStylesheetList Stylesheets { get { throw new NotImplementedException (); } }
		public string VisitedLinkColor { get { throw new NotImplementedException (); } set { throw new NotImplementedException (); } }
		public IWindow Window { get { throw new NotImplementedException (); } }
		public event EventHandler LoadStopped;

		public IAttribute CreateAttribute (string name) { throw new NotImplementedException (); }
		public IElement CreateElement (string tagName) { throw new NotImplementedException (); }
		public IElement GetElementById (string id) { throw new NotImplementedException (); }
		public IElement GetElement (int x, int y) { throw new NotImplementedException (); }
		public IElementCollection GetElementsByTagName (string id) { throw new NotImplementedException (); }
		public void Write (string text) { throw new NotImplementedException (); }
		public string InvokeScript (string script) { throw new NotImplementedException (); }

		// The page as a node: it has no node tree.
		public IAttributeCollection Attributes { get { throw new NotImplementedException (); } }
		public INodeList ChildNodes { get { throw new NotImplementedException (); } }
		public INode FirstChild { get { throw new NotImplementedException (); } }
		public INode LastChild { get { throw new NotImplementedException (); } }
		public string LocalName { get { throw new NotImplementedException (); } }
		public INode Next { get { throw new NotImplementedException (); } }
		public IDocument Owner { get { throw new NotImplementedException (); } }
		public INode Parent { get { throw new NotImplementedException (); } }
		public INode Previous { get { throw new NotImplementedException (); } }
		public NodeType Type { get { throw new NotImplementedException (); } }
		public string Value { get { throw new NotImplementedException (); } set { throw new NotImplementedException (); } }
		public IntPtr AccessibleObject { get { throw new NotImplementedException (); } }
		public event NodeEventHandler Click, DoubleClick, KeyDown, KeyPress, KeyUp, MouseDown, MouseEnter, MouseLeave, MouseMove, MouseOver, MouseUp, OnFocus, OnBlur;

		public INode InsertBefore (INode newChild, INode refChild) { throw new NotImplementedException (); }
		public INode ReplaceChild (INode newChild, INode oldChild) { throw new NotImplementedException (); }
		public INode RemoveChild (INode child) { throw new NotImplementedException (); }
		public INode AppendChild (INode child) { throw new NotImplementedException (); }
		public void FireEvent (string eventName) { throw new NotImplementedException (); }
		public void AttachEventHandler (string eventName, EventHandler handler) { throw new NotImplementedException (); }
		public void DetachEventHandler (string eventName, EventHandler handler) { throw new NotImplementedException (); }
		public void AttachEventHandler (string eventName, Delegate handler) { throw new NotImplementedException (); }
		public void DetachEventHandler (string eventName, Delegate handler) { throw new NotImplementedException (); }
	}
}
