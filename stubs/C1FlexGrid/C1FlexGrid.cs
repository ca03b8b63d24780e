// Stand-in for the commercial ComponentOne C1FlexGrid control, which can't be had here.
// A small working grid on a DataGridView with only the members that the VB forms use:
// rows and columns (fixed ones included), cells that keep the objects given, ColumnInfo,
// styles, a grand-total row, sorting, user edits that raise AfterEdit, an .xls export
// through NPOI and a PrintDocument that prints the grid.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    /// <summary>
    /// Keeps the grid's content in its own model and lets a virtual-mode DataGridView show it. Rows
    /// and Cols hold Row and Column objects, and each Row stores its cell values and styles in
    /// dictionaries keyed by the Column object, so shrinking Cols drops those entries. The view
    /// pulls text through CellValueNeeded and GetDisplayText. User edits come back through
    /// CellValuePushed or the combo into CommitEdit. Changed is called after any change to counts
    /// or row order and resizes the view, while _syncing stops CurrentCellChanged from moving the
    /// cursor during that work.
    /// </summary>
    public enum AggregateEnum { Clear, Sum }
    public enum PrintGridFlags { None = 0 }
    [Flags] public enum FileFlags { None = 0, AsDisplayed = 1 }
    [Flags] public enum ClearFlags { Content = 1, Style = 2, UserData = 4, All = 7 }
    public enum SortFlags { None = 0, Ascending = 1, Descending = 2 }
    public enum SubtotalPositionEnum { AboveData, BelowData }
    public enum AllowMergingEnum { None, Free, RestrictRows, RestrictCols, RestrictAll, FixedOnly }
    public enum AllowSortingEnum { None, SingleColumn, MultiColumn }
    public enum AllowDraggingEnum { None, Columns, Rows, Both }
    public enum AllowResizingEnum { None, Columns, Rows, Both }
    public enum SelectionModeEnum { Default, Cell, CellRange, Row, RowRange, Column, ColumnRange, ListBox }
    public enum VisualStyle { Custom, System, Office2007Blue }
    public enum EditFlags { None = 0 }
    public enum FocusRectEnum { None, Light, Heavy, Solid, Raised, Inset }

    public class RowColEventArgs : EventArgs
    {
        public RowColEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; private set; }
        public int Col { get; private set; }
    }

    public class RangeEventArgs : EventArgs
    {
        public RangeEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; private set; }
        public int Col { get; private set; }
    }

    public delegate void RowColEventHandler(object sender, RowColEventArgs e);
    public delegate void RangeEventHandler(object sender, RangeEventArgs e);

    public class CellStyle
    {
        internal CellStyle(string name) { Name = name; }
        public string Name { get; private set; }
        public Color BackColor { get; set; }
    }

    public class CellStyleCollection
    {
        private readonly Dictionary<string, CellStyle> _styles = new Dictionary<string, CellStyle>(StringComparer.OrdinalIgnoreCase);

        public CellStyle Add(string name)
        {
            CellStyle style;
            if (!_styles.TryGetValue(name, out style))
                _styles[name] = style = new CellStyle(name);
            return style;
        }

        /// <summary>The named style (names compared without case), or null.</summary>
        public CellStyle this[string name]
        {
            get { CellStyle style; return _styles.TryGetValue(name, out style) ? style : null; }
        }
    }

    public class Row
    {
        internal readonly Dictionary<Column, object> Values = new Dictionary<Column, object>();
        internal readonly Dictionary<Column, CellStyle> Styles = new Dictionary<Column, CellStyle>();
        internal bool IsNode;
        public Row() { AllowEditing = true; }
        public object UserData { get; set; }
        public bool AllowEditing { get; set; }
        public bool AllowMerging { get; set; }
    }

    public class Column
    {
        private readonly C1FlexGrid _grid;
        internal Column(C1FlexGrid grid) { _grid = grid; AllowEditing = true; Width = -1; }
        public string Name { get; set; }
        public int Width { get; set; }
        public string Format { get; set; }
        public Type DataType { get; set; }
        public bool AllowEditing { get; set; }
        public string ComboList { get; set; }
        public int Index { get { return _grid.Cols.IndexOf(this); } }

        /// <summary>The header text: the cell of this column in the first fixed row.</summary>
        public string Caption
        {
            get { return _grid.Rows.Count > 0 ? Convert.ToString(_grid[0, Index]) : ""; }
            set { if (_grid.Rows.Count > 0) _grid[0, Index] = value; }
        }
    }

    public class RowCollection
    {
        private readonly C1FlexGrid _grid;
        internal readonly List<Row> List = new List<Row>();
        internal RowCollection(C1FlexGrid grid) { _grid = grid; }
        public int Fixed { get; set; }
        /// <summary>
        /// Row DefaultSize and MinSize are only stored in this stub and set no row height, unlike
        /// C1FlexGrid, where they size the rows.
        /// </summary>
        public int DefaultSize { get; set; }
        public int MinSize { get; set; }
        public Row this[int index] { get { return List[index]; } }

        /// <summary>Growing appends empty rows; shrinking drops every row from the new count on.</summary>
        public int Count
        {
            get { return List.Count; }
            set
            {
                while (List.Count > value) List.RemoveAt(List.Count - 1);
                while (List.Count < value) List.Add(new Row());
                _grid.Changed();
            }
        }
    }

    public class ColumnCollection
    {
        private readonly C1FlexGrid _grid;
        internal readonly List<Column> List = new List<Column>();
        internal ColumnCollection(C1FlexGrid grid) { _grid = grid; }
        public int Fixed { get; set; }
        public int DefaultSize { get; set; }
        public int MinSize { get; set; }
        public Column this[int index] { get { return List[index]; } }

        public Column this[string name]
        {
            get
            {
                var column = List.FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
                if (column == null)
                    throw new ArgumentException("No column named '" + name + "' in grid " + _grid.Name, "name");
                return column;
            }
        }

        public int IndexOf(Column column) { return List.IndexOf(column); }

        public int Count
        {
            get { return List.Count; }
            set
            {
                while (List.Count > value)
                {
                    var column = List[List.Count - 1];
                    List.RemoveAt(List.Count - 1);
                    foreach (var row in _grid.Rows.List)
                    {
                        row.Values.Remove(column);
                        row.Styles.Remove(column);
                    }
                }
                while (List.Count < value) List.Add(new Column(_grid));
                _grid.Changed();
            }
        }
    }

    public class GridPrinter
    {
        private readonly C1FlexGrid _grid;
        private int _nextRow;

        internal GridPrinter(C1FlexGrid grid)
        {
            _grid = grid;
            PrintDocument = new System.Drawing.Printing.PrintDocument();
            PrintDocument.BeginPrint += (s, e) => _nextRow = 0;
            PrintDocument.PrintPage += PrintPage;
        }

        public string Header { get; set; }
        public string Footer { get; set; }
        public PrintGridFlags PrintGridFlags { get; set; }
        public System.Drawing.Printing.PrintDocument PrintDocument { get; private set; }

        /// <summary>Header on top, footer at the bottom, the fixed rows repeated on each page.</summary>
        private void PrintPage(object sender, System.Drawing.Printing.PrintPageEventArgs e)
        {
            var area = e.MarginBounds;
            var g = e.Graphics;
            using (var font = new Font(FontFamily.GenericSansSerif, 8f))
            using (var bold = new Font(FontFamily.GenericSansSerif, 10f, FontStyle.Bold))
            {
                float lineHeight = font.GetHeight(g) + 4;
                float y = area.Top;
                if (!string.IsNullOrEmpty(Header))
                {
                    g.DrawString(Header, bold, Brushes.Black, area.Left, y);
                    y += bold.GetHeight(g) + 6;
                }
                float footerTop = area.Bottom - lineHeight;
                if (!string.IsNullOrEmpty(Footer))
                    g.DrawString(Footer, font, Brushes.Black, area.Left, footerTop);

                int cols = _grid.Cols.Count;
                var widths = Enumerable.Range(0, cols).Select(c => (float)_grid.ColumnWidth(c)).ToArray();
                float total = Math.Max(1f, widths.Sum());
                float scale = Math.Min(1f, area.Width / total);
                Action<int> drawRow = r =>
                {
                    float x = area.Left;
                    for (int c = 0; c < cols; c++)
                    {
                        var cell = new RectangleF(x, y, widths[c] * scale, lineHeight);
                        g.DrawString(_grid.GetDisplayText(r, c), font, Brushes.Black, cell);
                        g.DrawRectangle(Pens.Gray, cell.X, cell.Y, cell.Width, cell.Height);
                        x += cell.Width;
                    }
                    y += lineHeight;
                };
                for (int r = 0; r < Math.Min(_grid.Rows.Fixed, _grid.Rows.Count); r++)
                    drawRow(r);
                if (_nextRow < _grid.Rows.Fixed)
                    _nextRow = _grid.Rows.Fixed;
                while (_nextRow < _grid.Rows.Count && y + lineHeight <= footerTop - 4)
                    drawRow(_nextRow++);
                e.HasMorePages = _nextRow < _grid.Rows.Count;
            }
        }
    }

    [ToolboxItem(true)]
    public class C1FlexGrid : Control, ISupportInitialize
    {
        private readonly DataGridView _view = new DataGridView();
        private ComboBox _combo;
        private int _row = -1, _col = -1;
        private bool _redraw = true, _syncing;
        private GridPrinter _printer;

        public event RowColEventHandler AfterEdit;
        public event RangeEventHandler AfterRowColChange;

        public C1FlexGrid()
        {
            Rows = new RowCollection(this) { Fixed = 1 };
            Cols = new ColumnCollection(this) { Fixed = 1, DefaultSize = 75 };
            Styles = new CellStyleCollection();
            AllowEditing = true;
            ShowCursor = true;
            _view.Dock = DockStyle.Fill;
            _view.VirtualMode = true;
            _view.ColumnHeadersVisible = false;
            _view.RowHeadersVisible = false;
            _view.AllowUserToAddRows = false;
            _view.AllowUserToDeleteRows = false;
            _view.AllowUserToResizeRows = false;
            _view.MultiSelect = false;
            _view.BackgroundColor = SystemColors.Window;
            _view.CellValueNeeded += (s, e) => e.Value = GetDisplayText(e.RowIndex, e.ColumnIndex);
            _view.CellBeginEdit += BeginCellEdit;
            _view.CellValuePushed += (s, e) => CommitEdit(e.RowIndex, e.ColumnIndex, e.Value);
            _view.CellFormatting += FormatCell;
            _view.CurrentCellChanged += (s, e) =>
            {
                if (_syncing || _view.CurrentCell == null) return;
                SetCursor(_view.CurrentCell.RowIndex, _view.CurrentCell.ColumnIndex);
            };
            _view.CellDoubleClick += (s, e) => OnDoubleClick(e);
            _view.CellClick += (s, e) => OnClick(e);
            _view.KeyPress += (s, e) => OnKeyPress(e);
            _view.DataError += (s, e) => e.ThrowException = false;
            Controls.Add(_view);
            Rows.Count = 50;
            Cols.Count = 10;
        }

        public RowCollection Rows { get; private set; }
        public ColumnCollection Cols { get; private set; }
        public CellStyleCollection Styles { get; private set; }
        public bool AllowEditing { get; set; }
        public bool ShowCursor { get; set; }
        /// <summary>
        /// AllowMerging through SubtotalPosition are only stored here and change nothing in the
        /// view; the columns are even set to NotSortable. In C1FlexGrid these settings control
        /// merging, sorting, dragging, resizing, selection and other behaviour.
        /// </summary>
        public AllowMergingEnum AllowMerging { get; set; }
        public AllowSortingEnum AllowSorting { get; set; }
        public AllowDraggingEnum AllowDragging { get; set; }
        public AllowResizingEnum AllowResizing { get; set; }
        public bool AutoResize { get; set; }
        public EditFlags EditOptions { get; set; }
        public bool ExtendLastCol { get; set; }
        public FocusRectEnum FocusRect { get; set; }
        public SelectionModeEnum SelectionMode { get; set; }
        public bool ShowSort { get; set; }
        public ScrollBars ScrollBars { get; set; }
        public string StyleInfo { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public SubtotalPositionEnum SubtotalPosition { get; set; }

        public GridPrinter PrintParameters
        {
            get { return _printer ?? (_printer = new GridPrinter(this)); }
        }

        public void BeginInit() { }
        public void EndInit() { Changed(); }

        public bool Redraw
        {
            get { return _redraw; }
            set { _redraw = value; if (value) Changed(); }
        }

        /// <summary>
        /// Column count, fixed columns and default width, then per column Width, Name and Caption:
        /// "2,1,0,0,0,85,Columns:0{Width:27;}\t1{Name:"flduser";Caption:"Gebruiker";}\t".
        /// </summary>
        public string ColumnInfo
        {
            // Reading ColumnInfo gives null in this stub, whereas C1FlexGrid returns the column
            // layout as a string.
            get { return null; }
            set
            {
                if (string.IsNullOrEmpty(value)) return;
                int split = value.IndexOf("Columns:", StringComparison.Ordinal);
                var head = (split < 0 ? value : value.Substring(0, split)).Split(',');
                Cols.Count = 0;
                Cols.Count = int.Parse(head[0], CultureInfo.InvariantCulture);
                Cols.Fixed = int.Parse(head[1], CultureInfo.InvariantCulture);
                if (head.Length > 5 && head[5].Trim() != "")
                    Cols.DefaultSize = int.Parse(head[5], CultureInfo.InvariantCulture);
                if (split < 0) return;
                foreach (Match block in Regex.Matches(value.Substring(split + 8), @"(\d+)\{([^}]*)\}"))
                {
                    var column = Cols[int.Parse(block.Groups[1].Value, CultureInfo.InvariantCulture)];
                    foreach (Match pair in Regex.Matches(block.Groups[2].Value, @"(\w+):(""[^""]*""|[^;]*);"))
                    {
                        string text = pair.Groups[2].Value.Trim('"');
                        switch (pair.Groups[1].Value)
                        {
                            case "Width": column.Width = int.Parse(text, CultureInfo.InvariantCulture); break;
                            case "Name": column.Name = text; break;
                            case "Caption": column.Caption = text; break;
                            case "Format": column.Format = text; break;
                            case "AllowEditing": column.AllowEditing = bool.Parse(text); break;
                        }
                    }
                }
            }
        }

        public object this[int row, int col]
        {
            get { object value; return Rows[row].Values.TryGetValue(Cols[col], out value) ? value : null; }
            set { Rows[row].Values[Cols[col]] = value; Invalidate(row, col); }
        }

        public object this[int row, string colName]
        {
            get { return this[row, Cols[colName].Index]; }
            set { this[row, Cols[colName].Index] = value; }
        }

        public int Row
        {
            get { return _row; }
            set { MoveCursor(value, _col < 0 ? Cols.Fixed : _col); }
        }

        public int Col
        {
            get { return _col; }
            set { MoveCursor(_row, value); }
        }

        public void Select(int row, int col) { MoveCursor(row, col); }

        public void AutoSizeRows()
        {
            _view.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
        }

        public void SetCellStyle(int row, int col, string styleName)
        {
            SetCellStyle(row, col, Styles[styleName]);
        }

        public void SetCellStyle(int row, int col, CellStyle style)
        {
            if (style == null) Rows[row].Styles.Remove(Cols[col]);
            else Rows[row].Styles[Cols[col]] = style;
            Invalidate(row, col);
        }

        public CellStyle GetCellStyle(int row, int col)
        {
            CellStyle style;
            return Rows[row].Styles.TryGetValue(Cols[col], out style) ? style : null;
        }

        public void Clear(ClearFlags flags, int row1, int col1, int row2, int col2)
        {
            for (int r = Math.Max(0, row1); r <= Math.Min(row2, Rows.Count - 1); r++)
            {
                for (int c = Math.Max(0, col1); c <= Math.Min(col2, Cols.Count - 1); c++)
                {
                    if ((flags & ClearFlags.Content) != 0) Rows[r].Values.Remove(Cols[c]);
                    if ((flags & ClearFlags.Style) != 0) Rows[r].Styles.Remove(Cols[c]);
                }
                if ((flags & ClearFlags.UserData) != 0) Rows[r].UserData = null;
            }
            Changed();
        }

        /// <summary>Sorts the data rows on one column; rows keep all their cells; equal keys keep their order.</summary>
        public void Sort(SortFlags order, int col)
        {
            var data = Rows.List.Skip(Rows.Fixed).ToList();
            var column = Cols[col];
            Comparison<Row> compare = (a, b) => CompareValues(a.Values.ContainsKey(column) ? a.Values[column] : null,
                                                              b.Values.ContainsKey(column) ? b.Values[column] : null);
            var sorted = order == SortFlags.Descending
                ? data.OrderByDescending(r => r, Comparer<Row>.Create(compare)).ToList()
                : data.OrderBy(r => r, Comparer<Row>.Create(compare)).ToList();
            Rows.List.RemoveRange(Rows.Fixed, data.Count);
            Rows.List.AddRange(sorted);
            Changed();
        }

        private static int CompareValues(object a, object b)
        {
            if (a == null || b == null) return a == null ? (b == null ? 0 : -1) : 1;
            decimal x, y;
            if (!(a is string) && !(b is string) && TryNumber(a, out x) && TryNumber(b, out y))
                return x.CompareTo(y);
            return string.CompareOrdinal(Convert.ToString(a), Convert.ToString(b));
        }

        private static bool TryNumber(object value, out decimal number)
        {
            number = 0;
            if (value == null || value is bool) return false;
            if (value is IConvertible && !(value is string) && !(value is char))
            {
                try { number = Convert.ToDecimal(value); return true; } catch (Exception) { return false; }
            }
            return decimal.TryParse(Convert.ToString(value), NumberStyles.Number, CultureInfo.CurrentCulture, out number);
        }

        public void Subtotal(AggregateEnum function)
        {
            Subtotal(function, 0, -1, -1, null);
        }

        public void Subtotal(AggregateEnum function, int level, int groupOn, int totalOn)
        {
            Subtotal(function, level, groupOn, totalOn, null);
        }

        /// <summary>
        /// Clear removes the total rows. Sum with groupOn -1 keeps one grand-total row below the
        /// data; each further call adds its column's sum to that row.
        /// </summary>
        public void Subtotal(AggregateEnum function, int level, int groupOn, int totalOn, string caption)
        {
            if (function == AggregateEnum.Clear)
            {
                Rows.List.RemoveAll(r => r.IsNode);
                Changed();
                return;
            }
            // This stub ignores level and groupOn and makes a single total over all data rows,
            // kept as the last row. C1FlexGrid instead inserts a subtotal row for each group of
            // equal values in the groupOn column.
            var column = Cols[totalOn];
            decimal sum = 0;
            foreach (var row in Rows.List.Skip(Rows.Fixed).Where(r => !r.IsNode))
            {
                object value;
                decimal number;
                if (row.Values.TryGetValue(column, out value) && TryNumber(value, out number))
                    sum += number;
            }
            var total = Rows.List.FirstOrDefault(r => r.IsNode);
            if (total == null)
            {
                total = new Row { IsNode = true, AllowEditing = false };
                Rows.List.Add(total);
            }
            total.Values[column] = sum;
            if (caption != null && Cols.Count > Cols.Fixed && Cols.Fixed != totalOn)
                total.Values[Cols[Cols.Fixed]] = string.Format(caption, "");
            Changed();
        }

        /// <summary>Writes the grid as displayed to a real .xls file (the sheet is replaced when it exists).</summary>
        public void SaveExcel(string fileName, string sheetName, FileFlags flags)
        {
            NPOI.HSSF.UserModel.HSSFWorkbook book;
            if (File.Exists(fileName))
                using (var input = File.OpenRead(fileName))
                    book = new NPOI.HSSF.UserModel.HSSFWorkbook(input);
            else
                book = new NPOI.HSSF.UserModel.HSSFWorkbook();
            int existing = book.GetSheetIndex(sheetName);
            if (existing >= 0) book.RemoveSheetAt(existing);
            var sheet = book.CreateSheet(sheetName);
            for (int r = 0; r < Rows.Count; r++)
            {
                var row = sheet.CreateRow(r);
                for (int c = 0; c < Cols.Count; c++)
                {
                    object value = this[r, c];
                    decimal number;
                    if ((flags & FileFlags.AsDisplayed) == 0 && !(value is string) && TryNumber(value, out number))
                        row.CreateCell(c).SetCellValue((double)number);
                    else
                        row.CreateCell(c).SetCellValue(GetDisplayText(r, c));
                }
            }
            using (var output = File.Create(fileName))
                book.Write(output);
        }

        internal int ColumnWidth(int col)
        {
            int width = Cols[col].Width;
            return width >= 0 ? width : (Cols.DefaultSize > 0 ? Cols.DefaultSize : 75);
        }

        /// <summary>The cell's text as shown: ToString, with the column's Format where the value takes one.</summary>
        internal string GetDisplayText(int row, int col)
        {
            if (row < 0 || col < 0 || row >= Rows.Count || col >= Cols.Count) return "";
            object value = this[row, col];
            if (value == null) return "";
            string format = Cols[col].Format;
            var formattable = value as IFormattable;
            if (row >= Rows.Fixed && !string.IsNullOrEmpty(format) && formattable != null)
                return formattable.ToString(format, CultureInfo.CurrentCulture);
            return value.ToString();
        }

        private bool CanEdit(int row, int col)
        {
            return AllowEditing && row >= Rows.Fixed && col >= Cols.Fixed && row < Rows.Count && col < Cols.Count
                && Rows[row].AllowEditing && !Rows[row].IsNode && Cols[col].AllowEditing;
        }

        private void BeginCellEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            if (!CanEdit(e.RowIndex, e.ColumnIndex))
            {
                e.Cancel = true;
                return;
            }
            string list = Cols[e.ColumnIndex].ComboList;
            if (string.IsNullOrEmpty(list)) return;
            // A ComboList column edits through a drop-down of its pipe-separated items.
            e.Cancel = true;
            ShowCombo(e.RowIndex, e.ColumnIndex, list);
        }

        private void ShowCombo(int row, int col, string list)
        {
            if (_combo == null)
            {
                _combo = new ComboBox { DropDownStyle = ComboBoxStyle.DropDown, Visible = false };
                _combo.KeyDown += (s, e) =>
                {
                    if (e.KeyCode == Keys.Enter) FinishCombo(true);
                    if (e.KeyCode == Keys.Escape) FinishCombo(false);
                };
                _combo.SelectionChangeCommitted += (s, e) => FinishCombo(true);
                _combo.Leave += (s, e) => FinishCombo(true);
                _view.Controls.Add(_combo);
            }
            _combo.Tag = new Point(col, row);
            _combo.Items.Clear();
            _combo.Items.AddRange(list.Split('|').Where(i => i != "").Cast<object>().ToArray());
            _combo.Text = GetDisplayText(row, col);
            _combo.Bounds = _view.GetCellDisplayRectangle(col, row, false);
            _combo.Visible = true;
            _combo.Focus();
        }

        private void FinishCombo(bool commit)
        {
            if (_combo == null || !_combo.Visible) return;
            _combo.Visible = false;
            var cell = (Point)_combo.Tag;
            if (commit) CommitEdit(cell.Y, cell.X, _combo.Text);
            _view.Focus();
        }

        /// <summary>Stores what the user typed (parsed to the column's DataType) and raises AfterEdit.</summary>
        private void CommitEdit(int row, int col, object input)
        {
            if (!CanEdit(row, col)) return;
            object value = input;
            var type = Cols[col].DataType;
            if (type != null && input != null)
            {
                try
                {
                    value = Convert.ChangeType(Convert.ToString(input).Trim(), type, CultureInfo.CurrentCulture);
                }
                catch (Exception)
                {
                    return;
                }
            }
            this[row, col] = value;
            var handler = AfterEdit;
            if (handler != null) handler(this, new RowColEventArgs(row, col));
        }

        private void FormatCell(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0 || e.RowIndex >= Rows.Count || e.ColumnIndex >= Cols.Count) return;
            bool isFixed = e.RowIndex < Rows.Fixed || e.ColumnIndex < Cols.Fixed;
            var style = GetCellStyle(e.RowIndex, e.ColumnIndex);
            if (style != null && !style.BackColor.IsEmpty)
                e.CellStyle.BackColor = style.BackColor;
            else if (isFixed || Rows[e.RowIndex].IsNode)
                e.CellStyle.BackColor = SystemColors.Control;
            if (isFixed) e.CellStyle.Font = new Font(e.CellStyle.Font ?? Font, FontStyle.Bold);
        }

        private void MoveCursor(int row, int col)
        {
            SetCursor(row, col);
            if (row >= 0 && col >= 0 && row < _view.RowCount && col < _view.ColumnCount)
            {
                _syncing = true;
                try { _view.CurrentCell = _view[col, row]; }
                catch (InvalidOperationException) { }
                finally { _syncing = false; }
            }
        }

        private void SetCursor(int row, int col)
        {
            if (row == _row && col == _col) return;
            _row = row;
            _col = col;
            var handler = AfterRowColChange;
            if (handler != null) handler(this, new RangeEventArgs(row, col));
        }

        private void Invalidate(int row, int col)
        {
            if (_redraw && row < _view.RowCount && col < _view.ColumnCount) _view.InvalidateCell(col, row);
        }

        /// <summary>Brings the view in line with the rows and columns of the model.</summary>
        internal void Changed()
        {
            if (!_redraw || Rows == null || Cols == null) return;
            _syncing = true;
            try
            {
                if (_view.ColumnCount != Cols.Count)
                {
                    if (Cols.Count == 0) _view.RowCount = 0;
                    _view.ColumnCount = Cols.Count;
                }
                for (int c = 0; c < Cols.Count; c++)
                {
                    // A column of width 0 is hidden.
                    _view.Columns[c].Visible = ColumnWidth(c) > 0;
                    _view.Columns[c].Width = Math.Max(_view.Columns[c].MinimumWidth, ColumnWidth(c));
                    _view.Columns[c].SortMode = DataGridViewColumnSortMode.NotSortable;
                    _view.Columns[c].Frozen = c < Cols.Fixed;
                }
                if (Cols.Count > 0) _view.RowCount = Rows.Count;
                _view.Invalidate();
            }
            finally
            {
                _syncing = false;
            }
            if (_row >= Rows.Count) SetCursor(Rows.Count - 1, _col);
        }
    }
}
