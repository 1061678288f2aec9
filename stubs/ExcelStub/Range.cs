// Stand-in for Excel's Worksheet and Range (NetOffice.ExcelApi), written for this project: cells in
// memory, addresses in A1 style, the members the project calls under Excel's names.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text.RegularExpressions;
using NetOffice.ExcelApi.Enums;
using NetOffice.OfficeApi.Enums;

namespace NetOffice.ExcelApi
{
    internal class Cell
    {
        public object Value;
        public string Formula;
        public string NumberFormat = "General";
        public int? FontColor, FillColor;
        public bool Bold;
        public bool Locked = true;
        public string Comment;
        public Hyperlink Link;
        public XlLineStyle Border = XlLineStyle.xlLineStyleNone;
        public int? BorderColor;

        public Cell Clone() { var c = (Cell)MemberwiseClone(); c.Link = null; return c; }

        /// <summary>What Excel makes of typed text: a number, a Boolean, or the text itself.</summary>
        internal static object Parse(string text)
        {
            if (text.StartsWith("'")) return text.Substring(1);
            // Only invariant-culture numbers and TRUE/FALSE become values here; Excel also turns
            // typed dates, percentages, currency and local-format numbers into values.
            if (double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out double d)) return d;
            if (text.Equals("TRUE", StringComparison.OrdinalIgnoreCase)) return true;
            if (text.Equals("FALSE", StringComparison.OrdinalIgnoreCase)) return false;
            return text;
        }
    }

    internal struct Area
    {
        public int R1, C1, R2, C2;
        public Area(int r1, int c1, int r2, int c2) { R1 = Math.Min(r1, r2); C1 = Math.Min(c1, c2); R2 = Math.Max(r1, r2); C2 = Math.Max(c1, c2); }
        public int Rows => R2 - R1 + 1;
        public int Cols => C2 - C1 + 1;
    }

    public class Worksheet : COMObject
    {
        internal const int MaxRows = 1048576, MaxCols = 16384;
        internal readonly Dictionary<long, Cell> CellMap = new Dictionary<long, Cell>();
        internal readonly HashSet<int> HiddenRows = new HashSet<int>(), HiddenCols = new HashSet<int>();
        internal readonly List<NameItem> NameList = new List<NameItem>();
        internal Workbook Book;

        internal Worksheet(Workbook wb, string name) { Book = wb; _name = name; }

        internal Range Selected { get => _selected ?? (_selected = new Range(this, new Area(1, 1, 1, 1))); set => _selected = value; }
        private Range _selected;

        private string _name;
        public string Name
        {
            get => _name;
            set
            {
                // Invalid names throw ArgumentException here, where Excel raises a COM error.
                // Names that begin or end with an apostrophe pass here, but Excel rejects them.
                if (string.IsNullOrEmpty(value) || value.Length > 31 || value.IndexOfAny(new[] { ':', '\\', '/', '?', '*', '[', ']' }) >= 0)
                    throw new ArgumentException("The sheet name is not valid: " + value);
                var other = Book.Worksheets.Find(value);
                if (other != null && other != this) throw new ArgumentException("A sheet with this name already exists: " + value);
                _name = value;
                Book.Saved = false;
            }
        }
        public Workbook Parent => Book;
        public Application Application => Book.App;
        public int Index => Book.SheetList.IndexOf(this) + 1;
        public object Visible { get; set; } = XlSheetVisibility.xlSheetVisible;
        public bool DisplayPageBreaks { get; set; }
        public PageSetup PageSetup { get; } = new PageSetup();
        public Tab Tab { get; } = new Tab();
        public Shapes Shapes => _shapes ?? (_shapes = new Shapes(this));
        private Shapes _shapes;
        internal readonly List<ChartObject> Charts = new List<ChartObject>();
        public Names Names => new Names(Book, this);
        public Hyperlinks Hyperlinks => new Hyperlinks(this, null);

        public Range Cells => new Range(this, new Area(1, 1, MaxRows, MaxCols));
        public Range Rows => new Range(this, new Area(1, 1, MaxRows, MaxCols), RangeMode.Rows);
        public Range Columns => new Range(this, new Area(1, 1, MaxRows, MaxCols), RangeMode.Columns);
        public RangeAccessor Range => new RangeAccessor(a => RangeOf(a[0], a[1]));

        public Range UsedRange
        {
            get
            {
                var used = CellMap.Where(kv => !IsBlank(kv.Value)).Select(kv => kv.Key).ToList();
                if (used.Count == 0) return new Range(this, new Area(1, 1, 1, 1));
                return new Range(this, new Area((int)(used.Min() / Key1), used.Select(k => (int)(k % Key1)).Min(),
                                                (int)(used.Max() / Key1), used.Select(k => (int)(k % Key1)).Max()));
            }
        }

        private static bool IsBlank(Cell c) => c.Value == null && c.Formula == null && c.Comment == null && c.Link == null
            && c.FillColor == null && c.FontColor == null && !c.Bold && c.NumberFormat == "General" && c.Border == XlLineStyle.xlLineStyleNone;

        public object ChartObjects(object Index = null)
        {
            var col = new ChartObjects(Charts);
            return Index == null ? (object)col : col[Index];
        }

        public void Activate() { Book.Activate(); Book.ActiveSheet = this; }
        public void Select(object Replace = null)
        {
            if (Replace != null && !Convert.ToBoolean(Replace)) { if (!Book.SelectedSheets.Contains(this)) Book.SelectedSheets.Add(this); }
            else { Book.SelectedSheets.Clear(); Book.SelectedSheets.Add(this); }
            Activate();
        }

        public void Delete()
        {
            // No confirmation is asked, and the last sheet can be removed, which leaves
            // ActiveSheet null; Excel refuses to delete a workbook's last visible sheet.
            Book.SheetList.Remove(this);
            Book.SelectedSheets.Remove(this);
            if (Book.ActiveSheet == this || !Book.SheetList.Contains(Book.ActiveSheet)) Book.ActiveSheet = Book.SheetList.FirstOrDefault();
            Book.Saved = false;
        }

        /// <summary>Copies the sheet before or after a sheet (of any workbook); with neither, into a new workbook.</summary>
        public void Copy(object Before = null, object After = null) => Place(CloneInto(Target(Before, After)), Before, After);

        public void Move(object Before = null, object After = null)
        {
            var target = Target(Before, After);
            if (target == Book) { Book.SheetList.Remove(this); Place(this, Before, After); return; }
            var copy = CloneInto(target);
            Delete();
            Place(copy, Before, After);
        }

        private Workbook Target(object before, object after) =>
            (before as Worksheet)?.Book ?? (after as Worksheet)?.Book ?? Book.App.NewBook();

        /// <summary>
        /// The copy carries cells, hidden rows and columns, tab colour, page setup and shapes, but
        /// not chart objects or sheet-scoped names, which Excel copies with the sheet.
        /// </summary>
        private Worksheet CloneInto(Workbook wb)
        {
            string name = _name;
            for (int k = 2; wb.Worksheets.Find(name) != null; k++) name = _name + " (" + k + ")";
            var ws = new Worksheet(wb, name);
            foreach (var kv in CellMap) ws.CellMap[kv.Key] = kv.Value.Clone();
            foreach (var kv in CellMap.Where(kv => kv.Value.Link != null))
                ws.CellMap[kv.Key].Link = new Hyperlink(ws, kv.Key, kv.Value.Link.Address, kv.Value.Link.SubAddress);
            ws.HiddenRows.UnionWith(HiddenRows);
            ws.HiddenCols.UnionWith(HiddenCols);
            ws.Tab.Color = Tab.Color;
            PageSetup.CopyTo(ws.PageSetup);
            ws.Shapes.Items.AddRange(Shapes.Items.Select(x => x.CopyTo(ws)));
            return ws;
        }

        private static void Place(Worksheet ws, object before, object after)
        {
            var list = ws.Book.SheetList;
            int at = before is Worksheet b ? list.IndexOf(b) : after is Worksheet a ? list.IndexOf(a) + 1 : list.Count;
            list.Insert(Math.Max(0, Math.Min(at, list.Count)), ws);
            ws.Book.Saved = false;
            ws.Activate();
        }

        public void Paste(object Destination = null, object Link = null)
        {
            // After a Cut, pasting leaves the source cells in place here; Excel moves them and
            // empties the source.
            var src = AppState.Clipboard;
            var dest = Destination as Range ?? Selected;
            if (src != null && dest != null) src.CopyTo(dest, true);
        }

        // ---- cell storage ----
        internal const long Key1 = 16385;
        internal static long Key(int r, int c) => r * Key1 + c;
        internal Cell CellAt(int r, int c)
        {
            long k = Key(r, c);
            if (!CellMap.TryGetValue(k, out var cell)) CellMap[k] = cell = new Cell();
            return cell;
        }
        internal Cell Peek(int r, int c) => CellMap.TryGetValue(Key(r, c), out var cell) ? cell : null;

        internal Range RangeOf(object cell1, object cell2)
        {
            if (cell1 is NameItem n) cell1 = n.RefersToRange;
            if (cell1 is Range r1) return cell2 is Range r2 ? Span(r1, r2) : r1;
            var areas = Convert.ToString(cell1).Split(',').Select(p => ParseArea(p.Trim())).ToList();
            var range = new Range(this, areas);
            if (cell2 != null) range = Span(range, cell2 as Range ?? RangeOf(cell2, null));
            return range;
        }

        internal Range Span(Range a, Range b)
        {
            var x = a.AreaList[0]; var y = b.AreaList[0];
            return new Range(this, new Area(Math.Min(x.R1, y.R1), Math.Min(x.C1, y.C1), Math.Max(x.R2, y.R2), Math.Max(x.C2, y.C2)));
        }

        internal Area ParseArea(string text)
        {
            // Workbook names are tried before this sheet's own, so a workbook name wins a clash;
            // in Excel a sheet-level name takes precedence on its sheet.
            var named = Book.NameList.Concat(NameList).FirstOrDefault(n => string.Equals(n.Name, text, StringComparison.OrdinalIgnoreCase));
            if (named != null) { var r = named.RefersToRange; return r.AreaList[0]; }
            var parts = text.Replace("$", "").ToUpperInvariant().Split(':');
            var m1 = Regex.Match(parts[0], @"^([A-Z]*)(\d*)$");
            var m2 = Regex.Match(parts.Length > 1 ? parts[1] : parts[0], @"^([A-Z]*)(\d*)$");
            // An address with a sheet prefix (Sheet1!A1) or with a space for intersection throws
            // here; Excel's Range accepts both.
            if (!m1.Success || !m2.Success || parts.Length > 2 || parts[0] == "") throw new ArgumentException("Not a valid address: " + text);
            int c1 = m1.Groups[1].Value == "" ? 1 : ColumnNumber(m1.Groups[1].Value), c2 = m2.Groups[1].Value == "" ? MaxCols : ColumnNumber(m2.Groups[1].Value);
            int r1 = m1.Groups[2].Value == "" ? 1 : int.Parse(m1.Groups[2].Value), r2 = m2.Groups[2].Value == "" ? MaxRows : int.Parse(m2.Groups[2].Value);
            if (r1 < 1 || r2 < 1 || c1 > MaxCols || c2 > MaxCols || r1 > MaxRows || r2 > MaxRows) throw new ArgumentException("Not a valid address: " + text);
            return new Area(r1, c1, r2, c2);
        }

        internal static int ColumnNumber(string letters) => letters.Aggregate(0, (n, ch) => n * 26 + ch - 'A' + 1);
        internal static string ColumnLetters(int col)
        {
            string s = "";
            for (; col > 0; col = (col - 1) / 26) s = (char)('A' + (col - 1) % 26) + s;
            return s;
        }
    }

    internal enum RangeMode { Cells, Rows, Columns }

    public class Range : COMObject, IEnumerable
    {
        internal readonly Worksheet Sheet;
        internal readonly List<Area> AreaList;
        private readonly RangeMode _mode;

        internal Range(Worksheet ws, Area area, RangeMode mode = RangeMode.Cells) : this(ws, new List<Area> { area }, mode) { }
        internal Range(Worksheet ws, List<Area> areas, RangeMode mode = RangeMode.Cells) { Sheet = ws; AreaList = areas; _mode = mode; }

        private Area A => AreaList[0];
        public Worksheet Worksheet => Sheet;
        public Worksheet Parent => Sheet;
        public Application Application => Sheet.Book.App;
        public int Row => A.R1;
        public int Column => A.C1;
        public Range Cells => new Range(Sheet, AreaList);
        public Range Rows => new Range(Sheet, AreaList, RangeMode.Rows);
        public Range Columns => new Range(Sheet, AreaList, RangeMode.Columns);
        public Range EntireRow => new Range(Sheet, AreaList.Select(a => new Area(a.R1, 1, a.R2, Worksheet.MaxCols)).ToList(), RangeMode.Rows);
        public Range EntireColumn => new Range(Sheet, AreaList.Select(a => new Area(1, a.C1, Worksheet.MaxRows, a.C2)).ToList(), RangeMode.Columns);
        public Areas Areas => new Areas(this);

        public int Count => _mode == RangeMode.Rows ? AreaList.Sum(a => a.Rows) : _mode == RangeMode.Columns ? AreaList.Sum(a => a.Cols) : AreaList.Sum(a => a.Rows * a.Cols);
        public long CountLarge => Count;

        /// <summary>Item(row, column) relative to the range's first cell; Item(i) counts cells row by row
        /// (or rows / columns of a Rows / Columns range).</summary>
        [IndexerName("Item")]
        public Range this[object RowIndex, object ColumnIndex = null]
        {
            get
            {
                if (ColumnIndex != null)
                {
                    int c = ColumnIndex is string s ? Worksheet.ColumnNumber(s.ToUpperInvariant()) : Convert.ToInt32(ColumnIndex);
                    return new Range(Sheet, new Area(A.R1 + Convert.ToInt32(RowIndex) - 1, A.C1 + c - 1, A.R1 + Convert.ToInt32(RowIndex) - 1, A.C1 + c - 1));
                }
                if (RowIndex is string addr) return Sheet.RangeOf(addr, null);
                int i = Convert.ToInt32(RowIndex);
                if (_mode == RangeMode.Rows) return new Range(Sheet, new Area(A.R1 + i - 1, A.C1, A.R1 + i - 1, A.C2), RangeMode.Rows);
                if (_mode == RangeMode.Columns) return new Range(Sheet, new Area(A.R1, A.C1 + i - 1, A.R2, A.C1 + i - 1), RangeMode.Columns);
                int r = (i - 1) / A.Cols, col = (i - 1) % A.Cols;
                return new Range(Sheet, new Area(A.R1 + r, A.C1 + col, A.R1 + r, A.C1 + col));
            }
        }

        public IEnumerator GetEnumerator()
        {
            // For Each over cells stops at the used range's last row and column, though it covers
            // at least each area's first row and column, while Excel visits every cell; Count
            // still reports the full size.
            if (_mode == RangeMode.Cells) { foreach (var (r, c) in Coords()) yield return new Range(Sheet, new Area(r, c, r, c)); yield break; }
            foreach (var a in AreaList)
            {
                if (_mode == RangeMode.Rows) { for (int r = a.R1; r <= a.R2; r++) yield return new Range(Sheet, new Area(r, a.C1, r, a.C2), RangeMode.Rows); }
                else { for (int c = a.C1; c <= a.C2; c++) yield return new Range(Sheet, new Area(a.R1, c, a.R2, c), RangeMode.Columns); }
            }
        }

        internal IEnumerable<(int r, int c)> Coords()
        {
            var used = Sheet.UsedRange.A;
            foreach (var a in AreaList)
                for (int r = a.R1; r <= Math.Min(a.R2, Math.Max(a.R1, used.R2)); r++)
                    for (int c = a.C1; c <= Math.Min(a.C2, Math.Max(a.C1, used.C2)); c++) yield return (r, c);
        }

        internal Range Shift(int dr, int dc) => new Range(Sheet, AreaList.Select(a => new Area(a.R1 + dr, a.C1 + dc, a.R2 + dr, a.C2 + dc)).ToList(), _mode);

        // ---- values ----
        public object Value { get => GetValues(c => c?.Value); set => SetValues(value, (cell, v) => SetCell(cell, v)); }
        public object Value2
        {
            get => GetValues(c => c?.Value is DateTime d ? d.ToOADate() : c?.Value);
            set => Value = value;
        }
        public object Formula
        {
            get => GetValues(c => c == null ? "" : c.Formula ?? Convert.ToString(c.Value, CultureInfo.InvariantCulture));
            set => Value = value;
        }
        /// <summary>
        /// No R1C1 conversion is made: this reads and writes the same A1 text as Formula.
        /// </summary>
        public object FormulaR1C1 { get => Formula; set => Formula = value; }
        /// <summary>
        /// For several cells this gives an array of texts; Excel's Text gives one text when every
        /// cell shows the same, and Null otherwise.
        /// </summary>
        public object Text => GetValues(c => Format(c));
        public bool HasFormula => Sheet.Peek(A.R1, A.C1)?.Formula != null;

        private object GetValues(Func<Cell, object> read)
        {
            var a = A;
            if (a.Rows == 1 && a.Cols == 1) return read(Sheet.Peek(a.R1, a.C1));
            // Only an area reaching the sheet's last row or column is cut to the used range, so
            // Value of A:A stops at the used range's last row; Excel returns all 1048576 rows.
            int rows = Math.Min(a.Rows, Math.Max(1, Sheet.UsedRange.A.R2 - a.R1 + 1)), cols = Math.Min(a.Cols, Math.Max(1, Sheet.UsedRange.A.C2 - a.C1 + 1));
            if (a.R2 < Worksheet.MaxRows) rows = a.Rows;
            if (a.C2 < Worksheet.MaxCols) cols = a.Cols;
            var arr = (object[,])Array.CreateInstance(typeof(object), new[] { rows, cols }, new[] { 1, 1 });
            for (int r = 0; r < rows; r++) for (int c = 0; c < cols; c++) arr[r + 1, c + 1] = read(Sheet.Peek(a.R1 + r, a.C1 + c));
            return arr;
        }

        private void SetValues(object value, Action<Cell, object> write)
        {
            if (value is Range other) value = other.Value;
            if (value is Array arr && arr.Rank == 2)
            {
                int lr = arr.GetLowerBound(0), lc = arr.GetLowerBound(1);
                // Cells beyond the array's size keep their old contents here; Excel fills them
                // with #N/A.
                for (int r = 0; r <= arr.GetUpperBound(0) - lr && r < A.Rows; r++)
                    for (int c = 0; c <= arr.GetUpperBound(1) - lc && c < A.Cols; c++)
                        write(Sheet.CellAt(A.R1 + r, A.C1 + c), arr.GetValue(lr + r, lc + c));
            }
            else if (value is Array one && one.Rank == 1)
            {
                for (int c = 0; c < one.Length && c < A.Cols; c++) write(Sheet.CellAt(A.R1, A.C1 + c), one.GetValue(one.GetLowerBound(0) + c));
            }
            else Each(cell => write(cell, value));
            Sheet.Book.Saved = false;
        }

        private static void SetCell(Cell cell, object v)
        {
            cell.Formula = null;
            if (v is string s)
            {
                // The formula is stored but never calculated: Value reads null and Text empty,
                // where Excel shows the result.
                if (s.StartsWith("=") && s.Length > 1) { cell.Formula = s; cell.Value = null; return; }
                cell.Value = s == "" ? null : cell.NumberFormat == "@" ? s : Cell.Parse(s);
            }
            else if (v is int || v is long || v is short || v is float || v is decimal || v is byte) cell.Value = Convert.ToDouble(v);
            else cell.Value = v is DBNull ? null : v;
        }

        /// <summary>The value as the cell shows it: numbers in general format, dates by NumberFormat.</summary>
        internal static string Format(Cell c)
        {
            if (c?.Value == null) return "";
            if (c.Value is bool b) return b ? "TRUE" : "FALSE";
            // Number formats go to .NET's ToString with quotes removed, so the text matches Excel
            // only where the two format languages agree.
            if (c.Value is double d) return c.NumberFormat == "General" || c.NumberFormat == "@" ? d.ToString(CultureInfo.CurrentCulture) : d.ToString(c.NumberFormat.Replace("\"", ""), CultureInfo.CurrentCulture);
            // Every m becomes .NET's month M, and only h:MM turns back into minutes, so mm:ss
            // shows months here; Excel reads m after h or before s as minutes.
            if (c.Value is DateTime t) return c.NumberFormat == "General" ? t.ToString(CultureInfo.CurrentCulture) : t.ToString(c.NumberFormat.Replace("m", "M").Replace("h:MM", "h:mm"), CultureInfo.CurrentCulture);
            return Convert.ToString(c.Value, CultureInfo.CurrentCulture);
        }

        // ---- formats ----
        public object NumberFormat { get => Sheet.Peek(A.R1, A.C1)?.NumberFormat ?? "General"; set => Each(c => c.NumberFormat = Convert.ToString(value)); }
        public object NumberFormatLocal { get => NumberFormat; set => NumberFormat = value; }
        public object Locked { get => Sheet.Peek(A.R1, A.C1)?.Locked ?? true; set => Each(c => c.Locked = Convert.ToBoolean(value)); }
        public Interior Interior => new Interior(this);
        public Font Font => new Font(this);
        public Borders Borders => new Borders(this);
        /// <summary>
        /// These properties, down to ShowDetail, are kept on this Range object alone, so a width
        /// set through one Columns(1) is not seen by the next; AutoFit and Group do nothing.
        /// </summary>
        public object ColumnWidth { get; set; } = 8.43;
        public object RowHeight { get; set; } = 15.0;
        public object HorizontalAlignment { get; set; }
        public object VerticalAlignment { get; set; }
        public object WrapText { get; set; } = false;
        public object MergeCells { get; set; } = false;
        public object AutoFit() => true;
        public object ShowDetail { get; set; } = true;
        public object Group(object Start = null, object End = null, object By = null, object Periods = null) => true;

        internal void Each(Action<Cell> act)
        {
            foreach (var a in AreaList)
            {
                var used = Sheet.UsedRange.A;
                // Whole rows or columns are worked only as far as the used range (at least their
                // first row or column), so cells below it are untouched; Excel applies the change
                // to every cell.
                int r2 = a.R2 == Worksheet.MaxRows ? Math.Max(a.R1, used.R2) : a.R2, c2 = a.C2 == Worksheet.MaxCols ? Math.Max(a.C1, used.C2) : a.C2;
                for (int r = a.R1; r <= r2; r++) for (int c = a.C1; c <= c2; c++) act(Sheet.CellAt(r, c));
            }
            Sheet.Book.Saved = false;
        }

        public object Hidden
        {
            // Any range not built as Columns reports and sets rows; Excel raises an error unless
            // the range is whole rows or columns.
            get => _mode == RangeMode.Columns ? Enumerable.Range(A.C1, A.Cols).All(Sheet.HiddenCols.Contains) : Enumerable.Range(A.R1, Math.Min(A.Rows, 100000)).All(Sheet.HiddenRows.Contains);
            set
            {
                bool h = Convert.ToBoolean(value);
                foreach (var a in AreaList)
                {
                    var set = _mode == RangeMode.Columns ? Sheet.HiddenCols : Sheet.HiddenRows;
                    int from = _mode == RangeMode.Columns ? a.C1 : a.R1, to = _mode == RangeMode.Columns ? a.C2 : a.R2;
                    for (int i = from; i <= to; i++) if (h) set.Add(i); else set.Remove(i);
                }
            }
        }

        // ---- comments and links ----
        public Comment Comment => Sheet.Peek(A.R1, A.C1)?.Comment == null ? null : new Comment(Sheet.CellAt(A.R1, A.C1));
        public Comment AddComment(object Text = null)
        {
            var cell = Sheet.CellAt(A.R1, A.C1);
            if (cell.Comment != null) throw new InvalidOperationException("The cell already has a comment.");
            cell.Comment = Convert.ToString(Text ?? "");
            return new Comment(cell);
        }
        public void ClearComments() => Each(c => c.Comment = null);
        public Hyperlinks Hyperlinks => new Hyperlinks(Sheet, this);

        // ---- address ----
        public string Address => GetAddress();
        /// <summary>
        /// ReferenceStyle and RelativeTo are ignored, so the address is always A1 style; with
        /// External, a sheet name that needs quotes is not quoted as Excel quotes it.
        /// </summary>
        public string get_Address(object RowAbsolute = null, object ColumnAbsolute = null, object ReferenceStyle = null, object External = null, object RelativeTo = null)
            => GetAddress(RowAbsolute, ColumnAbsolute, External);

        internal string GetAddress(object rowAbs = null, object colAbs = null, object external = null)
        {
            bool ra = rowAbs == null || Convert.ToBoolean(rowAbs), ca = colAbs == null || Convert.ToBoolean(colAbs);
            string C(int c) => (ca ? "$" : "") + Worksheet.ColumnLetters(c);
            string R(int r) => (ra ? "$" : "") + r;
            string One(Area a)
            {
                if (a.C1 == 1 && a.C2 == Worksheet.MaxCols) return R(a.R1) + ":" + R(a.R2);
                if (a.R1 == 1 && a.R2 == Worksheet.MaxRows) return C(a.C1) + ":" + C(a.C2);
                return a.Rows == 1 && a.Cols == 1 ? C(a.C1) + R(a.R1) : C(a.C1) + R(a.R1) + ":" + C(a.C2) + R(a.R2);
            }
            string text = string.Join(",", AreaList.Select(One));
            return external != null && Convert.ToBoolean(external) ? "[" + Sheet.Book.Name + "]" + Sheet.Name + "!" + text : text;
        }

        // ---- navigation ----
        public Range Offset(object RowOffset = null, object ColumnOffset = null) => Shift(Convert.ToInt32(RowOffset ?? 0), Convert.ToInt32(ColumnOffset ?? 0));
        public Range Resize(object RowSize = null, object ColumnSize = null) =>
            new Range(Sheet, new Area(A.R1, A.C1, A.R1 + Convert.ToInt32(RowSize ?? A.Rows) - 1, A.C1 + Convert.ToInt32(ColumnSize ?? A.Cols) - 1));

        public Range End(XlDirection Direction)
        {
            int r = A.R1, c = A.C1, dr = Direction == XlDirection.xlDown ? 1 : Direction == XlDirection.xlUp ? -1 : 0, dc = Direction == XlDirection.xlToRight ? 1 : Direction == XlDirection.xlToLeft ? -1 : 0;
            bool Filled(int rr, int cc) => rr >= 1 && cc >= 1 && rr <= Worksheet.MaxRows && cc <= Worksheet.MaxCols && (Sheet.Peek(rr, cc)?.Value != null || Sheet.Peek(rr, cc)?.Formula != null);
            bool startFilled = Filled(r, c), nextFilled = Filled(r + dr, c + dc);
            if (startFilled && nextFilled) { while (Filled(r + dr, c + dc)) { r += dr; c += dc; } }
            else
            {
                var used = Sheet.UsedRange.A;
                do { r += dr; c += dc; } while (r >= 1 && c >= 1 && r <= Math.Max(used.R2, A.R1) + 1 && c <= Math.Max(used.C2, A.C1) + 1 && !Filled(r, c));
                if (!Filled(r, c)) { r = dr > 0 ? Worksheet.MaxRows : dr < 0 ? 1 : r; c = dc > 0 ? Worksheet.MaxCols : dc < 0 ? 1 : c; }
            }
            return new Range(Sheet, new Area(r, c, r, c));
        }

        public Range CurrentRegion
        {
            get
            {
                var a = A;
                bool Has(int r, int c) => r >= 1 && c >= 1 && Sheet.Peek(r, c) is Cell x && (x.Value != null || x.Formula != null);
                bool grown = true;
                while (grown)
                {
                    grown = false;
                    if (a.R1 > 1 && Enumerable.Range(a.C1 - 1 < 1 ? 1 : a.C1 - 1, a.Cols + 2).Any(c => Has(a.R1 - 1, c))) { a.R1--; grown = true; }
                    if (Enumerable.Range(a.C1 - 1 < 1 ? 1 : a.C1 - 1, a.Cols + 2).Any(c => Has(a.R2 + 1, c))) { a.R2++; grown = true; }
                    if (a.C1 > 1 && Enumerable.Range(a.R1 - 1 < 1 ? 1 : a.R1 - 1, a.Rows + 2).Any(r => Has(r, a.C1 - 1))) { a.C1--; grown = true; }
                    if (Enumerable.Range(a.R1 - 1 < 1 ? 1 : a.R1 - 1, a.Rows + 2).Any(r => Has(r, a.C2 + 1))) { a.C2++; grown = true; }
                }
                return new Range(Sheet, a);
            }
        }

        /// <summary>
        /// A range on an inactive sheet is selected and its sheet activated here; Excel's Select
        /// raises an error instead.
        /// </summary>
        public object Select() { Sheet.Selected = this; Sheet.Activate(); return true; }
        public object Activate() => Select();

        // ---- find ----
        private FindArgs _find;
        private class FindArgs { public string What; public XlFindLookIn LookIn; public XlLookAt LookAt; public XlSearchOrder Order; public bool MatchCase; }

        public Range Find(object What, object After = null, object LookIn = null, object LookAt = null, object SearchOrder = null,
            XlSearchDirection SearchDirection = XlSearchDirection.xlNext, object MatchCase = null, object MatchByte = null, object SearchFormat = null)
        {
            // Omitted LookIn, LookAt, SearchOrder and MatchCase fall back to fixed defaults; Excel
            // reuses the previous Find's settings.
            _find = new FindArgs
            {
                What = Convert.ToString(What),
                LookIn = LookIn == null ? XlFindLookIn.xlFormulas : (XlFindLookIn)Convert.ToInt32(LookIn),
                LookAt = LookAt == null ? XlLookAt.xlPart : (XlLookAt)Convert.ToInt32(LookAt),
                Order = SearchOrder == null ? XlSearchOrder.xlByRows : (XlSearchOrder)Convert.ToInt32(SearchOrder),
                MatchCase = MatchCase != null && Convert.ToBoolean(MatchCase)
            };
            return Search(After as Range, SearchDirection == XlSearchDirection.xlPrevious);
        }
        /// <summary>
        /// These work only on the range Find ran on, or on a cell it returned, which carries its
        /// arguments; any other range gives null, while Excel continues the last search.
        /// </summary>
        public Range FindNext(object After = null) => Search(After as Range, false);
        public Range FindPrevious(object After = null) => Search(After as Range, true);

        private Range Search(Range after, bool backwards)
        {
            if (_find == null) return null;
            var cells = Coords().ToList();
            if (_find.Order == XlSearchOrder.xlByColumns) cells = cells.OrderBy(p => p.c).ThenBy(p => p.r).ToList();
            if (cells.Count == 0) return null;
            // With no After, a forward search starts at Count-1 and wraps to index 0, so the
            // top-left cell is tested first; Excel tests it last.
            int start = after == null ? (backwards ? 0 : cells.Count - 1) : cells.IndexOf((after.Row, after.Column));
            if (start < 0) start = backwards ? 0 : cells.Count - 1;
            string core = Regex.Escape(_find.What).Replace(@"\*", ".*").Replace(@"\?", ".").Replace("~.*", @"\*").Replace("~.", @"\?");
            var rx = new Regex(_find.LookAt == XlLookAt.xlWhole ? "^" + core + "$" : core,
                (_find.MatchCase ? RegexOptions.None : RegexOptions.IgnoreCase) | RegexOptions.Singleline);
            for (int n = 1; n <= cells.Count; n++)
            {
                var (r, c) = cells[((start + (backwards ? -n : n)) % cells.Count + cells.Count) % cells.Count];
                var cell = Sheet.Peek(r, c);
                if (cell == null) continue;
                string text = _find.LookIn == XlFindLookIn.xlComments ? cell.Comment : _find.LookIn == XlFindLookIn.xlFormulas && cell.Formula != null ? cell.Formula : Format(cell);
                if (string.IsNullOrEmpty(text)) continue;
                if (rx.IsMatch(text)) return new Range(Sheet, new Area(r, c, r, c)) { _find = _find };
            }
            return null;
        }

        // ---- copy / paste / insert / delete ----
        public object Copy(object Destination = null)
        {
            if (Destination is Range dest) CopyTo(dest, true);
            else { AppState.Clipboard = this; Application.S.CutCopyMode = XlCutCopyMode.xlCopy; }
            return true;
        }
        public object Cut(object Destination = null)
        {
            if (Destination is Range dest) { CopyTo(dest, true); Clear(); }
            else AppState.Clipboard = this;
            return true;
        }

        public object PasteSpecial(XlPasteType Paste = XlPasteType.xlPasteAll, XlPasteSpecialOperation Operation = XlPasteSpecialOperation.xlPasteSpecialOperationNone,
            object SkipBlanks = null, object Transpose = null)
        {
            var src = AppState.Clipboard;
            if (src == null) throw new InvalidOperationException("Nothing to paste.");
            // Operation, SkipBlanks and Transpose are ignored, though Excel applies them.
            src.CopyTo(this, Paste == XlPasteType.xlPasteAll, Paste == XlPasteType.xlPasteValues || Paste == XlPasteType.xlPasteAll,
                Paste == XlPasteType.xlPasteFormats || Paste == XlPasteType.xlPasteAll, Paste == XlPasteType.xlPasteFormulas);
            return true;
        }

        internal void CopyTo(Range dest, bool all, bool values = true, bool formats = true, bool formulas = false)
        {
            var a = A;
            if (a.R2 == Worksheet.MaxRows || a.C2 == Worksheet.MaxCols) { var u = Sheet.UsedRange.A; a = new Area(a.R1, a.C1, Math.Min(a.R2, Math.Max(a.R1, u.R2)), Math.Min(a.C2, Math.Max(a.C1, u.C2))); }
            var snapshot = new Dictionary<(int, int), Cell>();
            // Hyperlinks are dropped by Clone, and formulas are copied as text with references
            // unchanged; Excel copies links and shifts relative references.
            for (int r = a.R1; r <= a.R2; r++) for (int c = a.C1; c <= a.C2; c++) if (Sheet.Peek(r, c) is Cell x) snapshot[(r - a.R1, c - a.C1)] = x.Clone();
            int dr = dest.Row, dc = dest.Column;
            for (int r = 0; r < a.Rows; r++)
                for (int c = 0; c < a.Cols; c++)
                {
                    snapshot.TryGetValue((r, c), out var s);
                    if (s == null && dest.Sheet.Peek(dr + r, dc + c) == null) continue;
                    var t = dest.Sheet.CellAt(dr + r, dc + c);
                    if (all) { dest.Sheet.CellMap[Worksheet.Key(dr + r, dc + c)] = s?.Clone() ?? new Cell(); continue; }
                    if (values || formulas) { t.Value = s?.Value; t.Formula = formulas ? s?.Formula : null; }
                    if (formats) { t.NumberFormat = s?.NumberFormat ?? "General"; t.FontColor = s?.FontColor; t.FillColor = s?.FillColor; t.Bold = s?.Bold ?? false; t.Border = s?.Border ?? XlLineStyle.xlLineStyleNone; t.BorderColor = s?.BorderColor; }
                }
            dest.Sheet.Book.Saved = false;
        }

        public object Insert(object Shift = null, object CopyOrigin = null)
        {
            bool down = _mode == RangeMode.Rows || (Shift == null ? A.Cols >= A.Rows : Convert.ToInt32(Shift) == (int)XlInsertShiftDirection.xlShiftDown);
            MoveCells(down, down ? A.Rows : A.Cols);
            return true;
        }

        public object Delete(object Shift = null)
        {
            bool up = _mode == RangeMode.Rows || (Shift == null ? A.Cols >= A.Rows : Convert.ToInt32(Shift) == (int)XlDeleteShiftDirection.xlShiftUp);
            Clear();
            MoveCells(up, -(up ? A.Rows : A.Cols), true);
            return true;
        }

        /// <summary>
        /// Only cell entries move: hidden rows and columns, names, shapes and each Hyperlink's cell
        /// key stay put, and formulas are not rewritten, though Excel moves or adjusts all of
        /// these.
        /// </summary>
        private void MoveCells(bool vertical, int by, bool deleting = false)
        {
            var a = A;
            var moved = Sheet.CellMap.Where(kv =>
            {
                int r = (int)(kv.Key / Worksheet.Key1), c = (int)(kv.Key % Worksheet.Key1);
                return vertical ? c >= a.C1 && c <= a.C2 && r >= (deleting ? a.R2 + 1 : a.R1) : r >= a.R1 && r <= a.R2 && c >= (deleting ? a.C2 + 1 : a.C1);
            }).ToList();
            foreach (var kv in moved) Sheet.CellMap.Remove(kv.Key);
            foreach (var kv in moved)
            {
                int r = (int)(kv.Key / Worksheet.Key1), c = (int)(kv.Key % Worksheet.Key1);
                Sheet.CellMap[vertical ? Worksheet.Key(r + by, c) : Worksheet.Key(r, c + by)] = kv.Value;
            }
            Sheet.Book.Saved = false;
        }

        public object Clear() { foreach (var (r, c) in Coords().ToList()) Sheet.CellMap.Remove(Worksheet.Key(r, c)); Sheet.Book.Saved = false; return true; }
        public object ClearContents() { foreach (var (r, c) in Coords()) if (Sheet.Peek(r, c) is Cell x) { x.Value = null; x.Formula = null; } return true; }
        public object ClearFormats() { foreach (var (r, c) in Coords()) if (Sheet.Peek(r, c) is Cell x) { x.NumberFormat = "General"; x.FontColor = x.FillColor = null; x.Bold = false; x.Border = XlLineStyle.xlLineStyleNone; } return true; }
    }

    public class Areas : COMObject, IEnumerable
    {
        private readonly Range _r;
        internal Areas(Range r) { _r = r; }
        public int Count => _r.AreaList.Count;
        [IndexerName("Item")]
        public Range this[object Index] => new Range(_r.Sheet, _r.AreaList[Convert.ToInt32(Index) - 1]);
        public IEnumerator GetEnumerator() => _r.AreaList.Select(a => new Range(_r.Sheet, a)).GetEnumerator();
    }

    internal static class Colors
    {
        /// <summary>An Excel colour number; a System.Drawing.Color is taken as COM passes it (its OLE colour).</summary>
        internal static int ToOle(object value) => value is System.Drawing.Color c ? System.Drawing.ColorTranslator.ToOle(c) : Convert.ToInt32(value);
    }

    public class Interior : COMObject
    {
        private readonly Range _r;
        internal Interior(Range r) { _r = r; }
        public object Color { get => (object)_r.Sheet.Peek(_r.Row, _r.Column)?.FillColor ?? 16777215; set => _r.Each(c => c.FillColor = Colors.ToOle(value)); }
        public object ColorIndex
        {
            // A fill colour outside the palette reads as xlColorIndexNone here; Excel returns the
            // nearest palette entry.
            get => Array.IndexOf(_r.Sheet.Book.Palette, Convert.ToInt32(Color)) is int i && i >= 0 && _r.Sheet.Peek(_r.Row, _r.Column)?.FillColor != null ? i + 1 : (int)XlColorIndex.xlColorIndexNone;
            set { int i = Convert.ToInt32(value); _r.Each(c => c.FillColor = i > 0 ? _r.Sheet.Book.Palette[i - 1] : (int?)null); }
        }
        public object Pattern { get; set; }
    }

    public class Font : COMObject
    {
        private readonly Range _r;
        internal Font(Range r) { _r = r; }
        public object Color { get => (object)_r.Sheet.Peek(_r.Row, _r.Column)?.FontColor ?? 0; set => _r.Each(c => c.FontColor = Colors.ToOle(value)); }
        public object ColorIndex
        {
            get => Array.IndexOf(_r.Sheet.Book.Palette, Convert.ToInt32(Color)) + 1;
            set { int i = Convert.ToInt32(value); _r.Each(c => c.FontColor = i > 0 ? _r.Sheet.Book.Palette[i - 1] : (int?)null); }
        }
        public object Bold { get => _r.Sheet.Peek(_r.Row, _r.Column)?.Bold ?? false; set => _r.Each(c => c.Bold = Convert.ToBoolean(value)); }
        /// <summary>
        /// Name, Size, Underline and Italic live on this Font object only, so the next Range.Font
        /// starts again from these defaults.
        /// </summary>
        public object Name { get; set; } = "Calibri";
        public object Size { get; set; } = 11.0;
        public object Underline { get; set; }
        public object Italic { get; set; } = false;
    }

    public class Borders : COMObject
    {
        private readonly Range _r;
        internal Borders(Range r) { _r = r; }
        [IndexerName("Item")]
        public Border this[XlBordersIndex Index] => new Border(_r);
        public object LineStyle { get => new Border(_r).LineStyle; set => new Border(_r).LineStyle = value; }
        public object Color { get => new Border(_r).Color; set => new Border(_r).Color = value; }
        public object Weight { get; set; }
    }

    public class Border : COMObject
    {
        private readonly Range _r;
        internal Border(Range r) { _r = r; }
        public object LineStyle { get => _r.Sheet.Peek(_r.Row, _r.Column)?.Border ?? XlLineStyle.xlLineStyleNone; set => _r.Each(c => c.Border = (XlLineStyle)Convert.ToInt32(value)); }
        public object Color { get => (object)_r.Sheet.Peek(_r.Row, _r.Column)?.BorderColor ?? 0; set => _r.Each(c => { c.BorderColor = Colors.ToOle(value); if (c.Border == XlLineStyle.xlLineStyleNone) c.Border = XlLineStyle.xlContinuous; }); }
        public object Weight { get; set; }
        public object ColorIndex { get; set; }
    }

    public class Comment : COMObject
    {
        private readonly Cell _cell;
        internal Comment(Cell cell) { _cell = cell; }
        /// <summary>
        /// Start and Overwrite are ignored: given text replaces the whole comment, which Excel does
        /// only when Start is omitted.
        /// </summary>
        public string Text(object Text = null, object Start = null, object Overwrite = null)
        {
            if (Text != null) _cell.Comment = Convert.ToString(Text);
            return _cell.Comment;
        }
        public void Delete() { _cell.Comment = null; }
        public bool Visible { get; set; }
    }

    public class Hyperlink : COMObject
    {
        internal Worksheet Sheet; internal long CellKey;
        internal Hyperlink(Worksheet ws, long key, string address, string sub) { Sheet = ws; CellKey = key; Address = address ?? ""; SubAddress = sub ?? ""; }
        public string Address { get; set; }
        public string SubAddress { get; set; }
        /// <summary>The text its cell shows, as in Excel; setting it sets the cell's value.</summary>
        public string TextToDisplay { get => Convert.ToString(Range.Text); set => Sheet.CellAt(Range.Row, Range.Column).Value = value; }
        public string ScreenTip { get; set; }
        public Range Range => new Range(Sheet, new Area((int)(CellKey / Worksheet.Key1), (int)(CellKey % Worksheet.Key1), (int)(CellKey / Worksheet.Key1), (int)(CellKey % Worksheet.Key1)));
        public void Delete() { if (Sheet.Peek(Range.Row, Range.Column) is Cell c) c.Link = null; }
    }

    public class Hyperlinks : COMObject, IEnumerable
    {
        private readonly Worksheet _ws; private readonly Range _within;
        internal Hyperlinks(Worksheet ws, Range within) { _ws = ws; _within = within; }
        private List<Hyperlink> List => _ws.CellMap.Where(kv => kv.Value.Link != null).Select(kv => kv.Value.Link)
            .Where(h => _within == null || _within.AreaList.Any(a => h.Range.Row >= a.R1 && h.Range.Row <= a.R2 && h.Range.Column >= a.C1 && h.Range.Column <= a.C2))
            .OrderBy(h => h.CellKey).ToList();
        public int Count => List.Count;
        [IndexerName("Item")]
        public Hyperlink this[object Index] => List[Convert.ToInt32(Index) - 1];
        public IEnumerator GetEnumerator() => List.GetEnumerator();
        public Hyperlink Add(object Anchor, string Address, object SubAddress = null, object ScreenTip = null, object TextToDisplay = null)
        {
            var r = (Range)Anchor;
            var cell = r.Sheet.CellAt(r.Row, r.Column);
            cell.Link = new Hyperlink(r.Sheet, Worksheet.Key(r.Row, r.Column), Address, Convert.ToString(SubAddress ?? "")) { ScreenTip = ScreenTip as string };
            if (TextToDisplay != null || cell.Value == null) cell.Value = Convert.ToString(TextToDisplay ?? (Address != "" ? Address : SubAddress));
            r.Sheet.Book.Saved = false;
            return cell.Link;
        }
        public void Delete() { foreach (var h in List) h.Delete(); }
    }

    /// <summary>A defined name (Excel's Name object; its members are on NameItem).</summary>
    public class Name : NameItem { }

    public class NameItem : COMObject
    {
        internal Workbook Book; internal Worksheet Scope;
        public string Name { get; set; }
        public string RefersTo { get; set; }
        public object Visible { get; set; } = true;
        public Workbook Parent => Book;
        public string Value { get => RefersTo; set => RefersTo = value; }
        public Range RefersToRange => Book.App.ResolveRange(RefersTo.TrimStart('='), null, Book);
        public void Delete() { Book.NameList.Remove(this); Scope?.NameList.Remove(this); }
    }

    public class Names : COMObject, IEnumerable
    {
        private readonly Workbook _wb; private readonly Worksheet _ws;
        internal Names(Workbook wb, Worksheet ws) { _wb = wb; _ws = ws; }
        private List<NameItem> List => _ws?.NameList ?? _wb.NameList.Concat(_wb.SheetList.SelectMany(s => s.NameList)).ToList();
        public int Count => List.Count;
        [IndexerName("Item")]
        public NameItem this[object Index] => Index is string s ? List.First(n => n.Name == s) : List[Convert.ToInt32(Index) - 1];
        public IEnumerator GetEnumerator() => List.ToList().GetEnumerator();
        /// <summary>
        /// No name check is made, and an existing name is added again; Excel rejects invalid names
        /// and redefines existing ones.
        /// </summary>
        public NameItem Add(object Name = null, object RefersTo = null, object Visible = null)
        {
            var n = new Name { Book = _wb, Scope = _ws, Name = Convert.ToString(Name), RefersTo = RefersTo is Range r ? "=" + "'" + r.Sheet.Name + "'!" + r.Address : Convert.ToString(RefersTo) };
            (_ws?.NameList ?? _wb.NameList).Add(n);
            return n;
        }
    }

    public class PageSetup : COMObject
    {
        public string LeftHeader { get; set; } = "";
        public string CenterHeader { get; set; } = "";
        public string RightHeader { get; set; } = "";
        public string LeftFooter { get; set; } = "";
        public string CenterFooter { get; set; } = "";
        public string RightFooter { get; set; } = "";
        public string PrintArea { get; set; } = "";
        internal void CopyTo(PageSetup p) { p.LeftHeader = LeftHeader; p.CenterHeader = CenterHeader; p.RightHeader = RightHeader; p.LeftFooter = LeftFooter; p.CenterFooter = CenterFooter; p.RightFooter = RightFooter; p.PrintArea = PrintArea; }
    }

    public class Tab : COMObject
    {
        public object Color { get; set; } = false;
        public object ColorIndex { get; set; } = XlColorIndex.xlColorIndexNone;
    }

    /// <summary>Shapes live in memory only (the .xlsx files don't carry them here).</summary>
    public class Shape : COMObject
    {
        internal Worksheet Sheet; internal int Row = 1, Col = 1;
        internal Shape CopyTo(Worksheet ws) { var s = (Shape)MemberwiseClone(); s.Sheet = ws; return s; }
        public string Name { get; set; } = "";
        public Range TopLeftCell => new Range(Sheet, new Area(Row, Col, Row, Col));
        public MsoShapeType Type { get; set; } = MsoShapeType.msoAutoShape;
        public string AlternativeText { get; set; } = "";
        public TextEffectFormat TextEffect { get; } = new TextEffectFormat();
        public TextFrame TextFrame { get; } = new TextFrame();
        public NetOffice.OfficeApi.TextFrame2 TextFrame2 { get; } = new NetOffice.OfficeApi.TextFrame2();
        public NetOffice.OfficeApi.SmartArt SmartArt { get; } = new NetOffice.OfficeApi.SmartArt();
        public GroupShapes GroupItems { get; } = new GroupShapes();
        public object Visible { get; set; } = true;
        /// <summary>
        /// Does nothing: the shape stays in its sheet's list, where Excel removes it.
        /// </summary>
        public void Delete() { }
    }
    public class TextEffectFormat : COMObject { public string Text { get; set; } = ""; }
    public class Characters : COMObject
    {
        private readonly Func<string> _get; private readonly Action<string> _set;
        private string _own = "";
        public Characters() { _get = () => _own; _set = v => _own = v; }
        internal Characters(Func<string> get, Action<string> set) { _get = get; _set = set; }
        public string Text { get => _get(); set => _set(value); }
    }
    public class TextFrame : COMObject
    {
        private readonly Characters _chars = new Characters();
        public Characters Characters(object Start = null, object Length = null) => _chars;
    }
    public class Shapes : COMObject, IEnumerable
    {
        internal readonly Worksheet Sheet;
        internal Shapes(Worksheet ws) { Sheet = ws; }
        internal readonly List<Shape> Items = new List<Shape>();
        public int Count => Items.Count;
        [IndexerName("Item")]
        public Shape this[object Index] => Index is string s ? Items.First(x => x.Name == s) : Items[Convert.ToInt32(Index) - 1];
        public IEnumerator GetEnumerator() => Items.ToList().GetEnumerator();
        public Shape AddTextbox(object Orientation, object Left, object Top, object Width, object Height)
        {
            // The cell comes from fixed divisors, not RowHeight or ColumnWidth: Top 40 and Left
            // 100 give row 3, column 3. Width, Height and Orientation are ignored.
            var s = new Shape { Sheet = Sheet, Name = "TextBox " + (Items.Count + 1), Type = MsoShapeType.msoTextBox,
                Row = (int)(Convert.ToDouble(Top) / 15) + 1, Col = (int)(Convert.ToDouble(Left) / 48) + 1 };
            Items.Add(s);
            return s;
        }
        /// <summary>
        /// Index is ignored: the result holds every shape in the collection.
        /// </summary>
        public ShapeRange Range(object Index) => new ShapeRange(Items);
    }
    public class GroupShapes : Shapes { internal GroupShapes() : base(null) { } }
    public class ShapeRange : Shapes { internal ShapeRange(List<Shape> items) : base(null) { Items.AddRange(items); } }

    public class ChartTitle : COMObject
    {
        public string Text { get; set; } = "";
        public object Caption { get => Text; set => Text = Convert.ToString(value); }
        public Characters Characters => new Characters(() => Text, v => Text = v);
    }
    public class Series : COMObject { public string Name { get; set; } = ""; }
    public class Chart : COMObject
    {
        public ChartTitle ChartTitle { get; } = new ChartTitle();
        public bool HasTitle { get; set; }
        internal readonly List<Series> SeriesList = new List<Series>();
        public object SeriesCollection(object Index = null) => Index == null ? (object)SeriesList : SeriesList[Convert.ToInt32(Index) - 1];
    }
    public class ChartObject : COMObject { public string Name { get; set; } = ""; public Chart Chart { get; } = new Chart(); }
    public class ChartObjects : COMObject, IEnumerable
    {
        private readonly List<ChartObject> _list;
        internal ChartObjects(List<ChartObject> list) { _list = list; }
        public int Count => _list.Count;
        [IndexerName("Item")]
        public ChartObject this[object Index] => Index is string s ? _list.First(x => x.Name == s) : _list[Convert.ToInt32(Index) - 1];
        public IEnumerator GetEnumerator() => _list.ToList().GetEnumerator();
        public ChartObject Add(object Left = null, object Top = null, object Width = null, object Height = null)
        {
            var c = new ChartObject { Name = "Chart " + (_list.Count + 1) };
            _list.Add(c);
            return c;
        }
    }
}
