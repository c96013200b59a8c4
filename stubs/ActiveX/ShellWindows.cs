// Stands in for Internet Explorer's automation objects (SHDocVw.InternetExplorer, ProgId
// "InternetExplorer.Application", and SHDocVw.ShellWindows): no browser is started. ShellWindows
// lists the InternetExplorer objects of this process that have not quit; Document holds the address
// given to Navigate2 (url) and a title.
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace SHDocVw {
    [ComVisible(true), ProgId("InternetExplorer.Application")]
    public class InternetExplorer {
        internal static readonly List<InternetExplorer> Open = new List<InternetExplorer>();

        public class BrowserDocument {
            public string url { get; set; }
            public string title { get; set; }
        }
        readonly BrowserDocument document = new BrowserDocument { url = "", title = "" };

        public InternetExplorer() { lock (Open) Open.Add(this); }
        public object Document { get { return document; } }
        public bool Resizable { get; set; }
        public int Width { get; set; }
        public int Height { get; set; }
        public int ToolBar { get; set; }
        public bool Visible { get; set; }
        public void Navigate2(object URL) { document.url = URL == null ? "" : URL.ToString(); }
        public void Quit() { lock (Open) Open.Remove(this); }
    }

    public class ShellWindows : IEnumerable {
        public int Count { get { lock (InternetExplorer.Open) return InternetExplorer.Open.Count; } }
        public IEnumerator GetEnumerator() { lock (InternetExplorer.Open) return InternetExplorer.Open.ToArray().GetEnumerator(); }
    }
}
