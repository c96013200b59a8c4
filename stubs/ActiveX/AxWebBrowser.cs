// Stands in for the Internet Explorer browser ActiveX control (its interop wrapper
// AxSHDocVw.AxWebBrowser): it renders no page. Navigate keeps the address, shows it as text and
// raises BeforeNavigate2 (which may cancel), ProgressChange and NavigateComplete2.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace AxSHDocVw {
    public class DWebBrowserEvents2_BeforeNavigate2Event {
        public object uRL; public bool cancel;
        public DWebBrowserEvents2_BeforeNavigate2Event(object uRL, bool cancel) { this.uRL = uRL; this.cancel = cancel; }
    }
    public class DWebBrowserEvents2_NavigateComplete2Event {
        public object uRL;
        public DWebBrowserEvents2_NavigateComplete2Event(object uRL) { this.uRL = uRL; }
    }
    public class DWebBrowserEvents2_ProgressChangeEvent {
        public int progress, progressMax;
        public DWebBrowserEvents2_ProgressChangeEvent(int progress, int progressMax) { this.progress = progress; this.progressMax = progressMax; }
    }
    public delegate void DWebBrowserEvents2_BeforeNavigate2EventHandler(object sender, DWebBrowserEvents2_BeforeNavigate2Event e);
    public delegate void DWebBrowserEvents2_NavigateComplete2EventHandler(object sender, DWebBrowserEvents2_NavigateComplete2Event e);
    public delegate void DWebBrowserEvents2_ProgressChangeEventHandler(object sender, DWebBrowserEvents2_ProgressChangeEvent e);

    public class AxWebBrowser : Control, ISupportInitialize {
        string url = "";

        public event DWebBrowserEvents2_BeforeNavigate2EventHandler BeforeNavigate2;
        public event DWebBrowserEvents2_ProgressChangeEventHandler ProgressChange;
        public event DWebBrowserEvents2_NavigateComplete2EventHandler NavigateComplete2;
        public AxHost.State OcxState { get; set; }
        public ContainerControl ContainingControl { get; set; }
        /// <summary>
        /// Stored only; on the real browser control, True keeps it from showing dialog boxes.
        /// </summary>
        public bool Silent { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        public AxWebBrowser() { BackColor = Color.White; SetStyle(ControlStyles.ResizeRedraw, true); }

        public void Navigate(string URL) {
            DWebBrowserEvents2_BeforeNavigate2Event before = new DWebBrowserEvents2_BeforeNavigate2Event(URL, false);
            if (BeforeNavigate2 != null) BeforeNavigate2(this, before);
            if (before.cancel) return;
            url = URL ?? "";
            Invalidate();
            // Both events are raised before Navigate returns, with progress already complete. The
            // real browser raises ProgressChange and NavigateComplete2 later, as the page loads.
            if (ProgressChange != null) ProgressChange(this, new DWebBrowserEvents2_ProgressChangeEvent(100, 100));
            if (NavigateComplete2 != null) NavigateComplete2(this, new DWebBrowserEvents2_NavigateComplete2Event(URL));
        }

        protected override void OnPaint(PaintEventArgs e) {
            base.OnPaint(e);
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1);
            using (Brush b = new SolidBrush(ForeColor)) e.Graphics.DrawString(url, Font, b, new RectangleF(8, 8, Width - 16, Height - 16));
        }
    }
}
