// Stand-in for SpreadsheetGear.Windows.Forms (WorkbookView, FormulaBar, RangeSelectionChanged): the
// active sheet shown in a DataGridView in virtual mode, where the user selects and edits cells.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace SpreadsheetGear.Windows.Forms
{
    /// <summary>
    /// A DataGridView in virtual mode stands in for the SpreadsheetGear view. Cell text, formulas,
    /// formats and selection are read from the active sheet under the workbook set's lock.
    /// Selection changes and edits made in the grid are written back to the sheet. FormulaBar
    /// follows the view through RangeSelectionChanged.
    /// </summary>
    public class RangeSelectionChangedEventArgs : EventArgs
    {
        public RangeSelectionChangedEventArgs(IRange rangeSelection) { RangeSelection = rangeSelection; }
        public IRange RangeSelection { get; }
    }

    public delegate void RangeSelectionChangedEventHandler(object sender, RangeSelectionChangedEventArgs e);

    public class WorkbookView : DataGridView
    {
        private Workbook _book;
        private bool _syncing;

        public WorkbookView()
        {
            VirtualMode = true;
            AllowUserToAddRows = AllowUserToDeleteRows = AllowUserToResizeRows = false;
            SelectionMode = DataGridViewSelectionMode.CellSelect;
            EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2;
            BackgroundColor = Color.White;
            RowHeadersWidth = 50;
            SetBook(new Workbook(null));
        }

        public event RangeSelectionChangedEventHandler RangeSelectionChanged;

        public bool AllowChartExplorer { get; set; }
        public bool AllowShapeExplorer { get; set; }
        public bool AllowWorkbookDesigner { get; set; }

        /// <summary>The workbook as base64 .xlsx text; setting null or empty text starts a new, empty workbook.</summary>
        public string WorkbookSetState
        {
            get { lock (_book.WorkbookSet.Sync) return _book.Save(); }
            set => SetBook(new Workbook(value));
        }

        public IWorkbookSet ActiveWorkbookSet => _book.WorkbookSet;
        public IWorksheet ActiveWorksheet => _book.Sheet;
        public IWorksheetWindowInfo ActiveWorksheetWindowInfo => _book.Sheet;
        public IRange ActiveCell => new Range(_book.Sheet, new Rect(_book.Sheet.ActiveRow, _book.Sheet.ActiveColumn, _book.Sheet.ActiveRow, _book.Sheet.ActiveColumn));
        public IRange RangeSelection => new Range(_book.Sheet, _book.Sheet.Selection.ToList());

        private void SetBook(Workbook book)
        {
            _book = book;
            _book.WorkbookSet.Changed += moved =>
            {
                if (InvokeRequired) BeginInvoke((Action)(() => ShowModel(moved)));
                else ShowModel(moved);
            };
            ShowModel(true);
        }

        // Grid size, widths, frozen panes and selection follow the sheet; runs on the grid's thread.
        private void ShowModel(bool selectionMoved)
        {
            var sheet = _book.Sheet;
            lock (_book.WorkbookSet.Sync)
            {
                _syncing = true;
                // The grid covers only the used area plus a margin, with at least 100 rows and 26
                // columns; for example, a last row of 200 gives 220 rows. It grows with the sheet
                // and never shrinks, whereas SpreadsheetGear's own view scrolls over the whole
                // worksheet.
                int rows = Math.Max(100, Math.Max(sheet.LastRow, sheet.ActiveRow) + 20), cols = Math.Max(26, Math.Max(sheet.LastColumn, sheet.ActiveColumn) + 5);
                for (int c = ColumnCount; c < cols; c++)
                    Columns.Add(new DataGridViewTextBoxColumn { HeaderText = NPOI.SS.Util.CellReference.ConvertNumToColString(c), SortMode = DataGridViewColumnSortMode.NotSortable, Width = 80 });
                if (RowCount < rows) RowCount = rows;
                foreach (var w in sheet.ColumnWidths) if (w.Key < ColumnCount) Columns[w.Key].Width = Math.Max(20, w.Value);
                Rows[0].Frozen = false;
                Columns[0].Frozen = false;
                if (sheet.FreezePanes && sheet.ActiveRow > 0) Rows[sheet.ActiveRow - 1].Frozen = true;
                if (sheet.FreezePanes && sheet.ActiveColumn > 0) Columns[sheet.ActiveColumn - 1].Frozen = true;
                if (selectionMoved)
                {
                    ClearSelection();
                    if (sheet.ActiveRow < RowCount && sheet.ActiveColumn < ColumnCount) CurrentCell = this[sheet.ActiveColumn, sheet.ActiveRow];
                    foreach (var a in sheet.Selection)
                        for (int r = a.R1; r <= Math.Min(a.R2, RowCount - 1); r++)
                            for (int c = a.C1; c <= Math.Min(a.C2, ColumnCount - 1); c++)
                                this[c, r].Selected = true;
                }
                _syncing = false;
            }
            Invalidate();
            if (selectionMoved) RangeSelectionChanged?.Invoke(this, new RangeSelectionChangedEventArgs(RangeSelection));
        }

        protected override void OnSelectionChanged(EventArgs e)
        {
            base.OnSelectionChanged(e);
            if (_syncing || _book == null || CurrentCell == null) return;
            var cells = SelectedCells.Cast<DataGridViewCell>().Select(x => new Rect(x.RowIndex, x.ColumnIndex, x.RowIndex, x.ColumnIndex)).ToList();
            if (cells.Count == 0) return;
            var box = new Rect(cells.Min(x => x.R1), cells.Min(x => x.C1), cells.Max(x => x.R1), cells.Max(x => x.C1));
            lock (_book.WorkbookSet.Sync)
                _book.Sheet.SetSelection(box.Count == cells.Count ? new List<Rect> { box } : cells, CurrentCell.RowIndex, CurrentCell.ColumnIndex);
            RangeSelectionChanged?.Invoke(this, new RangeSelectionChangedEventArgs(RangeSelection));
        }

        // Dragging with the left button selects from the pressed cell to the one under the mouse.
        private Point _anchor = new Point(-1, -1);

        protected override void OnCellMouseDown(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseDown(e);
            _anchor = e.Button == MouseButtons.Left && e.RowIndex >= 0 && e.ColumnIndex >= 0 && ModifierKeys == Keys.None ? new Point(e.ColumnIndex, e.RowIndex) : new Point(-1, -1);
        }

        protected override void OnCellMouseMove(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseMove(e);
            if (_anchor.X < 0 || e.Button != MouseButtons.Left || e.RowIndex < 0 || e.ColumnIndex < 0) return;
            _syncing = true;
            ClearSelection();
            for (int r = Math.Min(_anchor.Y, e.RowIndex); r <= Math.Max(_anchor.Y, e.RowIndex); r++)
                for (int c = Math.Min(_anchor.X, e.ColumnIndex); c <= Math.Max(_anchor.X, e.ColumnIndex); c++)
                    this[c, r].Selected = true;
            _syncing = false;
            OnSelectionChanged(EventArgs.Empty);
        }

        protected override void OnCellValueNeeded(DataGridViewCellValueEventArgs e)
        {
            lock (_book.WorkbookSet.Sync) e.Value = _book.Sheet.GetText(e.RowIndex, e.ColumnIndex);
        }

        protected override void OnEditingControlShowing(DataGridViewEditingControlShowingEventArgs e)
        {
            base.OnEditingControlShowing(e);
            lock (_book.WorkbookSet.Sync) e.Control.Text = _book.Sheet.GetFormula(CurrentCell.RowIndex, CurrentCell.ColumnIndex);
        }

        protected override void OnCellValuePushed(DataGridViewCellValueEventArgs e)
        {
            try
            {
                _book.WorkbookSet.GetLock();
                _book.Sheet.SetFormula(e.RowIndex, e.ColumnIndex, e.Value as string ?? "");
            }
            catch (Exception ex) { MessageBox.Show(ex.Message); }
            finally { _book.WorkbookSet.ReleaseLock(); }
        }

        protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            CellFormat f;
            object value;
            lock (_book.WorkbookSet.Sync)
            {
                f = _book.Sheet.Format(e.RowIndex, e.ColumnIndex, false);
                value = _book.Sheet.GetValue(e.RowIndex, e.ColumnIndex);
            }
            var h = f?.HAlign ?? HAlign.General;
            if (h == HAlign.General) h = value is double ? HAlign.Right : HAlign.Left;
            var v = f?.VAlign ?? VAlign.Bottom;
            e.CellStyle.Alignment = (DataGridViewContentAlignment)((v == VAlign.Top ? 1 : v == VAlign.Center ? 16 : 256) << (h == HAlign.Left ? 0 : h == HAlign.Center ? 1 : 2));
            if (f == null) return;
            e.CellStyle.Font = SpreadsheetGear.Worksheet.FontOf(f, Font);
            if (f.FontColor.HasValue) e.CellStyle.ForeColor = f.FontColor.Value;
            if (f.Fill.HasValue) e.CellStyle.BackColor = f.Fill.Value;
            e.CellStyle.WrapMode = f.Wrap ? DataGridViewTriState.True : DataGridViewTriState.False;
        }

        protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
        {
            base.OnCellPainting(e);
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            LineStyle border;
            lock (_book.WorkbookSet.Sync) border = _book.Sheet.Format(e.RowIndex, e.ColumnIndex, false)?.Border ?? LineStyle.None;
            // Every border style other than None is drawn the same way, as one thin black box
            // around the cell, whereas SpreadsheetGear draws each edge of a cell with its own line
            // style and color.
            if (border == LineStyle.None) return;
            e.Paint(e.CellBounds, DataGridViewPaintParts.All);
            var b = e.CellBounds;
            e.Graphics.DrawRectangle(Pens.Black, b.X - 1, b.Y - 1, b.Width, b.Height);
            e.Handled = true;
        }

        protected override void OnRowPostPaint(DataGridViewRowPostPaintEventArgs e)
        {
            base.OnRowPostPaint(e);
            var header = new Rectangle(e.RowBounds.X, e.RowBounds.Y, RowHeadersWidth, e.RowBounds.Height);
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), Font, header, ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Right);
        }
    }

    /// <summary>Shows the active cell's address and formula; Enter writes the text into the cell.</summary>
    public class FormulaBar : UserControl
    {
        private readonly Label _address = new Label { Dock = DockStyle.Left, Width = 70, TextAlign = ContentAlignment.MiddleCenter };
        private readonly TextBox _formula = new TextBox { Dock = DockStyle.Fill };
        private WorkbookView _view;

        public FormulaBar()
        {
            Height = 24;
            Controls.Add(_formula);
            Controls.Add(_address);
            _formula.KeyDown += (s, e) =>
            {
                if (e.KeyCode != Keys.Enter || _view == null) return;
                e.SuppressKeyPress = true;
                try
                {
                    _view.ActiveWorkbookSet.GetLock();
                    _view.ActiveCell.Formula = _formula.Text;
                }
                catch (Exception ex) { MessageBox.Show(ex.Message); }
                finally { _view.ActiveWorkbookSet.ReleaseLock(); }
            };
        }

        /// <summary>The view to follow; when not set, the first WorkbookView beside this bar.</summary>
        public WorkbookView WorkbookView
        {
            get => _view;
            set
            {
                if (_view != null) _view.RangeSelectionChanged -= OnSelection;
                _view = value;
                if (_view != null) { _view.RangeSelectionChanged += OnSelection; OnSelection(_view, null); }
            }
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (_view == null) WorkbookView = Parent?.Controls.OfType<WorkbookView>().FirstOrDefault();
        }

        private void OnSelection(object sender, RangeSelectionChangedEventArgs e)
        {
            if (InvokeRequired) { BeginInvoke((Action)(() => OnSelection(sender, e))); return; }
            _view.ActiveWorkbookSet.GetLock();
            try
            {
                _address.Text = _view.ActiveCell.GetAddress(false, false, ReferenceStyle.A1, false, null);
                _formula.Text = _view.ActiveCell.Formula;
            }
            finally { _view.ActiveWorkbookSet.ReleaseLock(); }
        }
    }
}
