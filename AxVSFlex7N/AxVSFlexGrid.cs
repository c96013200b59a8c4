// Stands in for the VSFlexGrid 7 ActiveX grid control (its interop wrapper AxVSFlex7N.AxVSFlexGrid):
// a managed Windows Forms grid with the members the FATS forms use. As on the ActiveX control, sizes
// are in twips (15 per pixel) and colours are OLE (BGR) integers; rows 0..FixedRows-1 are fixed.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using VSFlex7N;

namespace AxVSFlex7N {
    /// <summary>
    /// Keeps the cells as a list of rows, each holding an array of per-column cells that stay null
    /// until first written, and a list of columns for widths. The lists are resized, laid out and
    /// painted under a lock on the rows list, while set_TextMatrix and let_Cell write cells without
    /// that lock.
    /// </summary>
    public class AxVSFlexGrid : Control, ISupportInitialize {
        class GridCell { public string Text = ""; public Color? Back, Fore; public bool Bold; }
        class GridRow { public GridCell[] Cells; public int Height = -1; }
        class GridCol { public int Width = -1; public DataTypeSettings Type; public SortSettings Sort; }

        readonly List<GridRow> rows = new List<GridRow>();
        readonly List<GridCol> cols = new List<GridCol>();
        readonly HashSet<int> mergeRows = new HashSet<int>();
        readonly VScrollBar vbar = new VScrollBar { Dock = DockStyle.Right, Visible = false };
        readonly HScrollBar hbar = new HScrollBar { Dock = DockStyle.Bottom, Visible = false };
        /// <summary>
        /// topRow counts the data rows scrolled past, so the first data row shown is fixedRows +
        /// topRow. dragCol is the column whose right border is being dragged, or -1.
        /// </summary>
        int row, col, fixedRows = 1, topRow, dragCol = -1;
        /// <summary>
        /// pending is true while a cross-thread repaint is queued. rowShown stays false, and no row
        /// is highlighted, until Row is assigned or a cell is clicked.
        /// </summary>
        bool redraw = true, pending, rowShown;
        MergeSettings merge;
        Font bold;

        public event EventHandler ClickEvent, DblClick, SelChange;
        public AxHost.State OcxState { get; set; }
        public ContainerControl ContainingControl { get; set; }
        public AllowUserResizeSettings AllowUserResizing { get; set; }
        public TextMatrixAccessor TextMatrix { get; private set; }
        public CellAccessor Cell { get; private set; }

        public AxVSFlexGrid() {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
            BackColor = SystemColors.Window;
            vbar.ValueChanged += (s, e) => { topRow = vbar.Value; Invalidate(); };
            hbar.ValueChanged += (s, e) => Invalidate();
            Controls.Add(vbar); Controls.Add(hbar);
            TextMatrix = new TextMatrixAccessor(this); Cell = new CellAccessor(this);
            Cols = 10; Rows = 50;
        }
        public void BeginInit() { }
        public void EndInit() { }

        // fg.TextMatrix(r, c) in VB (read and assign) goes through this indexer.
        public class TextMatrixAccessor {
            readonly AxVSFlexGrid g;
            internal TextMatrixAccessor(AxVSFlexGrid g) { this.g = g; }
            public string this[int row, int col] { get { return g.get_TextMatrix(row, col); } set { g.set_TextMatrix(row, col, value); } }
        }
        // fg.Cell(setting, r1, c1, r2, c2) = v in VB goes through this indexer.
        public class CellAccessor {
            readonly AxVSFlexGrid g;
            internal CellAccessor(AxVSFlexGrid g) { this.g = g; }
            public object this[CellPropertySettings setting, int row1, int col1, int row2, int col2] {
                set { g.let_Cell(setting, row1, col1, row2, col2, value); }
            }
        }

        /// <summary>
        /// A cell never written is null and reads as an empty string; a row or column outside the
        /// grid throws.
        /// </summary>
        public string get_TextMatrix(int row, int col) { GridCell c = rows[row].Cells[col]; return c == null ? "" : c.Text; }
        public void set_TextMatrix(int row, int col, string value) { At(row, col).Text = value ?? ""; Repaint(); }

        // Applies a cell setting to every cell of the range row1..row2 x col1..col2, fixed cells included.
        public void let_Cell(CellPropertySettings setting, int row1, int col1, int row2, int col2, object value) {
            // Corners may come in either order: row1 5, col1 3, row2 2, col2 1 covers rows 2 to 5
            // and columns 1 to 3.
            for (int r = Math.Min(row1, row2); r <= Math.Max(row1, row2); r++)
                for (int c = Math.Min(col1, col2); c <= Math.Max(col1, col2); c++) {
                    GridCell cell = At(r, c);
                    // Only these three settings are kept, and any other is passed over. Colours
                    // are OLE integers, so 255 gives red.
                    if (setting == CellPropertySettings.flexcpFontBold) cell.Bold = Convert.ToBoolean(value);
                    else if (setting == CellPropertySettings.flexcpBackColor) cell.Back = ColorTranslator.FromOle(Convert.ToInt32(value));
                    else if (setting == CellPropertySettings.flexcpForeColor) cell.Fore = ColorTranslator.FromOle(Convert.ToInt32(value));
                }
            Repaint();
        }

        public int Rows {
            get { return rows.Count; }
            set {
                lock (rows) {
                    if (rows.Count > value) rows.RemoveRange(value, rows.Count - value);
                    while (rows.Count < value) rows.Add(new GridRow { Cells = new GridCell[cols.Count] });
                }
                // Keeps the current row in range: with row 30 and Rows set to 20 it becomes 19,
                // and Rows 0 leaves it at -1.
                row = Math.Min(row, value - 1); Repaint();
            }
        }
        public int Cols {
            get { return cols.Count; }
            set {
                lock (rows) {
                    if (cols.Count > value) cols.RemoveRange(value, cols.Count - value);
                    while (cols.Count < value) cols.Add(new GridCol());
                    // Every row's cell array is resized, so cells of kept columns survive and new
                    // columns start empty.
                    foreach (GridRow r in rows) Array.Resize(ref r.Cells, value);
                }
                col = Math.Min(col, value - 1); Repaint();
            }
        }
        public int FixedRows { get { return fixedRows; } set { fixedRows = value; Repaint(); } }
        // Assigning Row selects (highlights) that row.
        public int Row {
            get { return row; }
            set { if (value < 0 || value >= rows.Count) throw new ArgumentOutOfRangeException("Row"); row = value; rowShown = true; Repaint(); }
        }
        public int Col {
            get { return col; }
            set { if (value < 0 || value >= cols.Count) throw new ArgumentOutOfRangeException("Col"); col = value; }
        }
        // Any value but flexRDNone (0) turns drawing on, Boolean True (-1) included, and repaints.
        public RedrawSettings Redraw {
            get { return redraw ? RedrawSettings.flexRDDirect : RedrawSettings.flexRDNone; }
            // Changes made while drawing was off were not laid out, so turning it on lays out and
            // repaints once.
            set { redraw = value != RedrawSettings.flexRDNone; Repaint(); }
        }
        public float FontSize { get { return Font.SizeInPoints; } set { Font = new Font(Font.FontFamily, value, Font.Style); } }
        public int CellHeight { get { return (row >= 0 && row < rows.Count ? RowPx(row) : Font.Height + 4) * 15; } }
        /// <summary>
        /// Twips become pixels by integer division, so 1000 twips gives 66 pixels; a negative width
        /// restores the 64-pixel default.
        /// </summary>
        public void set_ColWidth(int col, int twips) { cols[col].Width = twips < 0 ? -1 : twips / 15; Repaint(); }
        /// <summary>
        /// 310 twips gives 20 pixels, which CellHeight then reports as 300 twips; a negative height
        /// restores the font-based default.
        /// </summary>
        public void set_RowHeight(int row, int twips) { rows[row].Height = twips < 0 ? -1 : twips / 15; Repaint(); }
        public void set_ColDataType(int col, DataTypeSettings type) { cols[col].Type = type; }
        public void set_ColSort(int col, SortSettings sort) { cols[col].Sort = sort; }
        public void set_MergeRow(int row, bool merge) { if (merge) mergeRows.Add(row); else mergeRows.Remove(row); Repaint(); }
        public MergeSettings MergeCells { get { return merge; } set { merge = value; Repaint(); } }

        /// <summary>
        /// Used only to right-align data cells: NumberStyles.Any with the current culture accepts
        /// thousands separators, a currency symbol or parentheses, so in en-US both "1,234.50" and
        /// "(5)" align right.
        /// </summary>
        static bool Num(string t, out double d) { bool ok = double.TryParse(t, NumberStyles.Any, CultureInfo.CurrentCulture, out d); if (!ok) d = 0; return ok; }

        GridCell At(int r, int c) { GridCell[] cells = rows[r].Cells; return cells[c] ?? (cells[c] = new GridCell()); }
        int RowPx(int r) { int h = rows[r].Height; return h >= 0 ? h : Font.Height + 4; }
        int ColPx(int c) { int w = cols[c].Width; return w >= 0 ? w : 64; }
        Font BoldFont { get { return bold ?? (bold = new Font(Font, FontStyle.Bold)); } }
        // Rows on screen from the top: the fixed rows, then the data rows from the scroll position.
        IEnumerable<int> Shown() { for (int r = 0; r < rows.Count; r++) { if (r == fixedRows) r += topRow; if (r < rows.Count) yield return r; } }

        // Repaints when drawing is on; calls from other threads are passed to the control's thread.
        void Repaint() {
            if (!redraw || !IsHandleCreated) return;
            if (InvokeRequired) {
                // Only one callback is queued at a time. It clears pending and repaints on the
                // control's thread, picking up every change made meanwhile.
                if (!pending) { pending = true; BeginInvoke(new MethodInvoker(() => { pending = false; Repaint(); })); }
                return;
            }
            UpdateBars(); Invalidate();
        }
        void UpdateBars() {
            int fixedH = 0, dataH = 0, allW = 0, fit = 0, sum = 0;
            lock (rows) {
                for (int r = 0; r < rows.Count; r++) if (r < fixedRows) fixedH += RowPx(r); else dataH += RowPx(r);
                for (int c = 0; c < cols.Count; c++) allW += ColPx(c);
                // The bars take room from each other: the vertical one is tested against the whole
                // height and the horizontal one against the width beside it. If only the
                // horizontal one shows, the vertical test is repeated without its height.
                bool v = fixedH + dataH > ClientSize.Height, h = allW > ClientSize.Width - (v ? vbar.Width : 0);
                if (h && !v) v = fixedH + dataH > ClientSize.Height - hbar.Height;
                int viewH = ClientSize.Height - (h ? hbar.Height : 0) - fixedH, viewW = ClientSize.Width - (v ? vbar.Width : 0);
                // fit counts the data rows, from the last upwards, that fit wholly in the space
                // under the fixed rows.
                for (int r = rows.Count - 1; r >= fixedRows && sum + RowPx(r) <= viewH; r--) { sum += RowPx(r); fit++; }
                vbar.Visible = v; hbar.Visible = h;
                // The top row can go no further than the last full page. With 50 rows of 20
                // pixels, 1 fixed row, 200 pixels of height and no horizontal bar, viewH is 180,
                // fit is 9 and topRow stays within 0 to 40.
                topRow = v ? Math.Max(0, Math.Min(topRow, rows.Count - fixedRows - fit)) : 0;
                // Maximum and LargeChange are set before Value, as a Value above Maximum throws.
                // In the example, Maximum is 48 and LargeChange 9, so the bar's largest reachable
                // value, 48 - 9 + 1, is also 40.
                if (v) { vbar.Maximum = Math.Max(0, rows.Count - fixedRows - 1); vbar.LargeChange = Math.Max(1, fit); vbar.Value = topRow; }
                // Pixel scrolling: the value is kept within 0 to allW - viewW, the largest
                // position the bar itself reaches. When the bar is hidden it goes back to 0, so
                // columns start at the left edge.
                if (h) { hbar.Maximum = allW - 1; hbar.LargeChange = Math.Max(1, viewW); hbar.Value = Math.Min(hbar.Value, Math.Max(0, allW - viewW)); }
                else hbar.Value = 0;
            }
        }
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); UpdateBars(); }
        protected override void OnResize(EventArgs e) { base.OnResize(e); if (IsHandleCreated) UpdateBars(); }
        protected override void OnFontChanged(EventArgs e) { bold = null; base.OnFontChanged(e); Repaint(); }

        protected override void OnPaint(PaintEventArgs e) {
            Graphics g = e.Graphics;
            g.Clear(Color.Gray);
            lock (rows) {
                int y = 0;
                foreach (int r in Shown()) {
                    if (y >= ClientSize.Height) break;
                    int h = RowPx(r), x = -hbar.Value;
                    // A marked row merges under flexMergeFree, and under flexMergeFixedOnly only
                    // if it is fixed; flexMergeNever turns merging off.
                    bool fix = r < fixedRows, merged = mergeRows.Contains(r) && merge != MergeSettings.flexMergeNever && (fix || merge != MergeSettings.flexMergeFixedOnly);
                    for (int c = 0, c2; c < cols.Count; c = c2) {
                        int w = ColPx(c);
                        // Neighbouring cells of a merged row with equal text join into one wider
                        // cell drawn from the first. Texts "A", "A", "B" give one "A" cell two
                        // columns wide, then "B", and empty cells also count as equal.
                        for (c2 = c + 1; merged && c2 < cols.Count && get_TextMatrix(r, c2) == get_TextMatrix(r, c); c2++) w += ColPx(c2);
                        if (x + w > 0 && x < ClientSize.Width) DrawCell(g, r, c, new Rectangle(x, y, w, h), fix);
                        x += w;
                    }
                    y += h;
                }
            }
        }
        void DrawCell(Graphics g, int r, int c, Rectangle rc, bool fix) {
            GridCell cell = rows[r].Cells[c] ?? new GridCell();
            using (Brush b = new SolidBrush(cell.Back ?? (fix ? SystemColors.Control : BackColor))) g.FillRectangle(b, rc);
            // The highlight is a translucent overlay (alpha 70) on the current data row, so cell
            // colours show through; fixed rows are never highlighted.
            if (!fix && rowShown && r == row) using (Brush b = new SolidBrush(Color.FromArgb(70, SystemColors.Highlight))) g.FillRectangle(b, rc);
            if (cell.Text.Length > 0) {
                double d;
                using (StringFormat sf = new StringFormat(StringFormatFlags.NoWrap) { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.Character })
                using (Brush b = new SolidBrush(cell.Fore ?? ForeColor)) {
                    // Fixed cells are centred. Data cells are right-aligned when their text parses
                    // as a number and left-aligned otherwise.
                    sf.Alignment = fix ? StringAlignment.Center : Num(cell.Text, out d) ? StringAlignment.Far : StringAlignment.Near;
                    g.DrawString(cell.Text, cell.Bold ? BoldFont : Font, b, Rectangle.Inflate(rc, -2, 0), sf);
                }
            }
            using (Pen p = new Pen(fix ? SystemColors.ControlDark : Color.Silver)) {
                g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1);
                g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1);
            }
        }

        /// <summary>
        /// Finds the shown row and the column under a point by summing their sizes; it returns
        /// false below the last row or right of the last column.
        /// </summary>
        bool HitTest(Point p, out int hr, out int hc) {
            hr = hc = -1;
            int y = 0, x = -hbar.Value;
            foreach (int r in Shown()) { y += RowPx(r); if (p.Y < y) { hr = r; break; } }
            for (int c = 0; c < cols.Count; c++) { x += ColPx(c); if (p.X < x) { hc = c; break; } }
            return hr >= 0 && hc >= 0;
        }
        // The column whose right border is under x in the fixed rows, when columns may be resized.
        int BorderAt(Point p) {
            if (AllowUserResizing != AllowUserResizeSettings.flexResizeColumns) return -1;
            int y = 0, x = -hbar.Value;
            for (int r = 0; r < Math.Min(fixedRows, rows.Count); r++) y += RowPx(r);
            if (p.Y >= y) return -1;
            for (int c = 0; c < cols.Count; c++) { x += ColPx(c); if (Math.Abs(p.X - x) <= 2) return c; }
            return -1;
        }
        protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); Focus(); dragCol = BorderAt(e.Location); }
        protected override void OnMouseMove(MouseEventArgs e) {
            base.OnMouseMove(e);
            if (dragCol >= 0 && e.Button == MouseButtons.Left) {
                int left = -hbar.Value;
                for (int c = 0; c < dragCol; c++) left += ColPx(c);
                // The column's new width runs from its left edge to the pointer and is at least 2
                // pixels: a left edge at 64 and the pointer at 100 give 36.
                cols[dragCol].Width = Math.Max(2, e.X - left); Repaint();
            } else Cursor = BorderAt(e.Location) >= 0 ? Cursors.VSplit : Cursors.Default;
        }
        protected override void OnMouseClick(MouseEventArgs e) {
            base.OnMouseClick(e);
            int r, c;
            if (dragCol >= 0) { dragCol = -1; return; }
            if (!HitTest(e.Location, out r, out c)) return;
            row = r; col = c; rowShown = true; Invalidate();
            if (ClickEvent != null) ClickEvent(this, EventArgs.Empty);
            if (SelChange != null) SelChange(this, EventArgs.Empty);
        }
        protected override void OnMouseDoubleClick(MouseEventArgs e) {
            base.OnMouseDoubleClick(e);
            int r, c;
            if (!HitTest(e.Location, out r, out c)) return;
            row = r; col = c;
            if (DblClick != null) DblClick(this, EventArgs.Empty);
        }
        protected override void OnMouseWheel(MouseEventArgs e) {
            base.OnMouseWheel(e);
            // One wheel notch (Delta 120) scrolls 3 rows, downwards for a negative Delta. The
            // value is kept between 0 and the last full page, Maximum - LargeChange + 1.
            if (vbar.Visible) vbar.Value = Math.Max(0, Math.Min(vbar.Maximum - vbar.LargeChange + 1, vbar.Value - e.Delta / 40));
        }
    }
}
