// Stands in for the SSTab ActiveX tab strip (its interop wrapper AxTabDlg.AxSSTab): a row of tab
// headers over a frame. The controls of a tab are siblings placed over it, not children; clicking a
// header makes it the current Tab and raises ClickEvent with the previous tab.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace AxTabDlg {
    public class DSSTabCtlEvents_ClickEvent {
        public short previousTab;
        public DSSTabCtlEvents_ClickEvent(short previousTab) { this.previousTab = previousTab; }
    }
    public delegate void DSSTabCtlEvents_ClickEventHandler(object sender, DSSTabCtlEvents_ClickEvent e);

    public class AxSSTab : Control, ISupportInitialize {
        const int HeaderHeight = 24;
        string[] captions = { "Tab 0", "Tab 1", "Tab 2" };
        short tab;

        public event DSSTabCtlEvents_ClickEventHandler ClickEvent;
        public event EventHandler DblClick;
        /// <summary>
        /// Only stored here; on an AxHost wrapper, setting OcxState loads the designer-saved
        /// property values into the ActiveX control.
        /// </summary>
        public AxHost.State OcxState { get; set; }
        public ContainerControl ContainingControl { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        public AxSSTab() { SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true); }

        public short Tab {
            get { return tab; }
            set { if (value < 0 || value >= captions.Length) throw new ArgumentOutOfRangeException("Tab"); tab = value; Invalidate(); }
        }
        public short Tabs {
            get { return (short)captions.Length; }
            set {
                int old = captions.Length;
                Array.Resize(ref captions, value);
                for (int i = old; i < value; i++) captions[i] = "Tab " + i;
                if (tab >= value) tab = (short)Math.Max(0, value - 1);
                Invalidate();
            }
        }
        public string get_TabCaption(short index) { return captions[index]; }
        public void set_TabCaption(short index, string caption) { captions[index] = caption ?? ""; Invalidate(); }

        // Header i spans its caption's width plus a margin, from the left edge.
        Rectangle Header(Graphics g, int i) {
            int x = 0;
            for (int k = 0; k <= i; k++) {
                int w = (int)g.MeasureString(captions[k], Font).Width + 16;
                if (k == i) return new Rectangle(x, 0, w, HeaderHeight);
                x += w;
            }
            return Rectangle.Empty;
        }

        protected override void OnPaint(PaintEventArgs e) {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            g.Clear(Parent != null ? Parent.BackColor : SystemColors.Control);
            Rectangle body = new Rectangle(0, HeaderHeight - 1, Width - 1, Height - HeaderHeight);
            using (Brush b = new SolidBrush(BackColor)) g.FillRectangle(b, body);
            g.DrawRectangle(SystemPens.ControlDark, body);
            using (StringFormat sf = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
                for (int i = 0; i < captions.Length; i++) {
                    Rectangle rc = Header(g, i);
                    if (i != tab) rc.Inflate(0, -2);
                    using (Brush b = new SolidBrush(i == tab ? BackColor : ControlPaint.Dark(BackColor, 0.05f))) g.FillRectangle(b, rc);
                    g.DrawRectangle(SystemPens.ControlDark, rc.X, rc.Y, rc.Width, rc.Height);
                    if (i == tab) using (Pen p = new Pen(BackColor)) g.DrawLine(p, rc.X + 1, rc.Bottom, rc.Right - 1, rc.Bottom);
                    using (Brush b = new SolidBrush(ForeColor)) g.DrawString(captions[i], Font, b, rc, sf);
                }
        }

        protected override void OnMouseClick(MouseEventArgs e) {
            base.OnMouseClick(e);
            using (Graphics g = CreateGraphics())
                for (short i = 0; i < captions.Length; i++)
                    if (Header(g, i).Contains(e.Location)) {
                        short previous = tab;
                        // Changing tab here only repaints the headers, whereas the SSTab control
                        // itself also hides the controls of the tab left and shows those of the
                        // new one.
                        tab = i; Invalidate();
                        if (ClickEvent != null) ClickEvent(this, new DSSTabCtlEvents_ClickEvent(previous));
                        return;
                    }
        }
        protected override void OnMouseDoubleClick(MouseEventArgs e) {
            base.OnMouseDoubleClick(e);
            if (DblClick != null) DblClick(this, EventArgs.Empty);
        }
    }
}
