// Stands in for the TeeChart ActiveX chart (its interop wrapper AxTeeChart.AxTChart): so far only the
// surface the forms' designers set up (location, size, OcxState, ContainingControl); it draws an
// empty white chart area.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace AxTeeChart {
    public class AxTChart : Control, ISupportInitialize {
        public AxHost.State OcxState { get; set; }
        public ContainerControl ContainingControl { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        public AxTChart() { BackColor = Color.White; SetStyle(ControlStyles.ResizeRedraw, true); }

        protected override void OnPaint(PaintEventArgs e) {
            base.OnPaint(e);
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1);
        }
    }
}
