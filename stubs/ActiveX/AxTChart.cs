// Stands in for the TeeChart ActiveX chart (its interop wrapper AxTeeChart.AxTChart): the designer's
// surface (location, size, OcxState, ContainingControl) and the members frmMain's chartRedraw calls.
// It draws plainly what it is given: bars or candlesticks and lines in the price panel (the upper
// two thirds), lines in the indicator panel below; NaN is "no value". With PenEnabled the mouse
// draws straight lines on the chart, which ClearLines removes.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace AxTeeChart {
    public class AxTChart : Control, ISupportInitialize {
        /// <summary>
        /// Kept only and never applied to the chart, whereas an AxHost wrapper loads this state
        /// into the ActiveX control.
        /// </summary>
        public AxHost.State OcxState { get; set; }
        public ContainerControl ContainingControl { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        class Series { public double[] O, H, L, C; public bool Candles; public Color Colour; public int Panel; }
        readonly List<Series> series = new List<Series>();
        readonly List<Point[]> lines = new List<Point[]>();
        Point? penStart, penEnd;

        public bool PenEnabled { get; set; }

        public AxTChart() {
            BackColor = Color.White;
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
        }

        public void Clear() { series.Clear(); Invalidate(); }
        public void AddCandles(double[] open, double[] high, double[] low, double[] close, bool candlesticks) {
            series.Add(new Series { O = open, H = high, L = low, C = close, Candles = candlesticks, Colour = Color.Black });
            Invalidate();
        }
        public void AddLine(double[] values, Color colour, int panel) {
            series.Add(new Series { C = values, Colour = colour, Panel = panel });
            Invalidate();
        }
        public void ClearLines() { lines.Clear(); penStart = null; Invalidate(); }

        protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); if (PenEnabled) penStart = penEnd = e.Location; }
        protected override void OnMouseMove(MouseEventArgs e) { base.OnMouseMove(e); if (penStart != null) { penEnd = e.Location; Invalidate(); } }
        protected override void OnMouseUp(MouseEventArgs e) {
            base.OnMouseUp(e);
            if (penStart != null && penStart.Value != e.Location) lines.Add(new[] { penStart.Value, e.Location });
            penStart = null; Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e) {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            int n = 0, split = Height * 2 / 3;
            foreach (Series s in series) n = Math.Max(n, s.C.Length);
            g.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1);
            g.DrawLine(SystemPens.ControlDark, 0, split, Width, split);
            if (n > 0) {
                Panel(g, 0, new Rectangle(50, 8, Width - 58, split - 16), n);
                Panel(g, 1, new Rectangle(50, split + 8, Width - 58, Height - split - 16), n);
            }
            using (Pen p = new Pen(Color.DarkOrange, 2)) {
                foreach (Point[] l in lines) g.DrawLine(p, l[0], l[1]);
                if (penStart != null) g.DrawLine(p, penStart.Value, penEnd.Value);
            }
        }

        void Panel(Graphics g, int panel, Rectangle r, int n) {
            double min = double.MaxValue, max = double.MinValue;
            foreach (Series s in series) {
                if (s.Panel != panel) continue;
                foreach (double[] a in new[] { s.H ?? s.C, s.L ?? s.C })
                    foreach (double v in a) if (!double.IsNaN(v)) { min = Math.Min(min, v); max = Math.Max(max, v); }
            }
            if (min > max) return;
            if (max == min) { max += 1; min -= 1; }
            float step = (float)r.Width / n;
            Func<double, float> y = v => (float)(r.Bottom - (v - min) / (max - min) * r.Height);
            Func<int, float> x = i => r.Left + step * (i + 0.5f);
            g.DrawString(max.ToString("0.##"), Font, Brushes.Gray, 2, r.Top - 6);
            g.DrawString(min.ToString("0.##"), Font, Brushes.Gray, 2, r.Bottom - 8);
            foreach (Series s in series) {
                if (s.Panel != panel) continue;
                if (s.O != null) {
                    float w = Math.Max(1, step * 0.6f);
                    for (int i = 0; i < s.C.Length; i++) {
                        Pen p = s.C[i] >= s.O[i] ? Pens.Green : Pens.Red;
                        if (s.Candles) {
                            g.DrawLine(Pens.Black, x(i), y(s.H[i]), x(i), y(s.L[i]));
                            float top = y(Math.Max(s.O[i], s.C[i])), h = Math.Max(1, y(Math.Min(s.O[i], s.C[i])) - top);
                            g.FillRectangle(s.C[i] >= s.O[i] ? Brushes.White : Brushes.Red, x(i) - w / 2, top, w, h);
                            g.DrawRectangle(Pens.Black, x(i) - w / 2, top, w, h);
                        } else {
                            g.DrawLine(p, x(i), y(s.H[i]), x(i), y(s.L[i]));
                            g.DrawLine(p, x(i) - w / 2, y(s.O[i]), x(i), y(s.O[i]));
                            g.DrawLine(p, x(i), y(s.C[i]), x(i) + w / 2, y(s.C[i]));
                        }
                    }
                } else using (Pen p = new Pen(s.Colour, 1.5f)) {
                    for (int i = 1; i < s.C.Length; i++)
                        if (!double.IsNaN(s.C[i - 1]) && !double.IsNaN(s.C[i])) g.DrawLine(p, x(i - 1), y(s.C[i - 1]), x(i), y(s.C[i]));
                }
            }
        }
    }
}
