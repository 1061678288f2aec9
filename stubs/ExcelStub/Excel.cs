// Stand-in for Excel's object model as NetOffice.ExcelApi exposes it, written for this project:
// Excel can't be had here. Workbooks live in memory; Open/Save/SaveAs read and write .xlsx
// through ClosedXML (XlsxFile.cs). Only the members the project calls, under Excel's names and
// parameter names, so late-bound Visual Basic calls and C# dynamic bind to them.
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
    internal class AppState
    {
        public readonly List<Workbook> Books = new List<Workbook>();
        public Workbook ActiveBook;
        public int BookCounter;
        public object ScreenUpdating = true, DisplayAlerts = true, EnableEvents = true, CutCopyMode = false;
        public XlCalculation Calculation = XlCalculation.xlCalculationAutomatic;
        /// <summary>One clipboard for every Excel instance, as Windows has.</summary>
        public static Range Clipboard;
    }

    public class Application : COMObject
    {
        internal readonly AppState S;

        public Application() { S = new AppState(); }
        /// <summary>NetOffice's wrapping constructor: the new object shares the given application's state.</summary>
        public Application(object parentObject, object comProxy) { S = (comProxy as Application)?.S ?? new AppState(); }

        /// <summary>
        /// Always "16.0" here, whereas Excel reports the version of the copy that is running.
        /// </summary>
        public string Version => "16.0";
        public string Name => "Microsoft Excel";
        public Workbooks Workbooks => new Workbooks(this);
        public Workbook ActiveWorkbook => S.ActiveBook;
        /// <summary>
        /// The active book here; in Excel it is the workbook holding the running macro code, which
        /// need not be active.
        /// </summary>
        public Workbook ThisWorkbook => S.ActiveBook;
        public Worksheet ActiveSheet => S.ActiveBook?.ActiveSheet;
        /// <summary>
        /// The first cell of the selection here; in Excel the active cell can be any cell inside
        /// the selection.
        /// </summary>
        public Range ActiveCell => ActiveSheet?.Selected.Cells[1];
        /// <summary>The active sheet's selection (A1 until something else is selected), as in Excel.</summary>
        public object Selection => ActiveSheet?.Selected;
        public Window ActiveWindow => S.ActiveBook == null ? null : new Window(S.ActiveBook);
        public Sheets Worksheets => S.ActiveBook?.Worksheets;
        public Sheets Sheets => S.ActiveBook?.Worksheets;
        public ProtectedViewWindows ProtectedViewWindows => new ProtectedViewWindows();
        public RangeAccessor Range => new RangeAccessor(a => ResolveRange(a[0], a[1]));
        public Range Cells => ActiveSheet?.Cells;
        public Range Rows => ActiveSheet?.Rows;
        public Range Columns => ActiveSheet?.Columns;
        public object ScreenUpdating { get => S.ScreenUpdating; set => S.ScreenUpdating = value; }
        public object DisplayAlerts { get => S.DisplayAlerts; set => S.DisplayAlerts = value; }
        public object EnableEvents { get => S.EnableEvents; set => S.EnableEvents = value; }
        public object CutCopyMode { get => S.CutCopyMode; set { S.CutCopyMode = value; if (value is bool b && !b) AppState.Clipboard = null; } }
        public XlCalculation Calculation { get => S.Calculation; set => S.Calculation = value; }
        /// <summary>
        /// Null until something is set, where Excel gives False while it controls the status bar.
        /// </summary>
        public object StatusBar { get; set; }
        public Dialogs Dialogs => new Dialogs(this);

        internal Range ResolveRange(object cell1, object cell2, Workbook book = null)
        {
            if (cell1 is Range r1) return cell2 is Range r2 ? r1.Worksheet.Span(r1, r2) : r1;
            string text = Convert.ToString(cell1);
            Worksheet ws = ActiveSheet;
            var m = Regex.Match(text, @"^(?:\[(?<b>[^\]]+)\])?'?(?<s>[^'!]+)'?!(?<a>.+)$");
            if (m.Success)
            {
                Workbook wb = m.Groups["b"].Success ? S.Books.First(b => b.Name == m.Groups["b"].Value) : book ?? S.ActiveBook;
                ws = wb.Worksheets.Find(m.Groups["s"].Value) ?? throw new ArgumentException("No sheet " + m.Groups["s"].Value);
                text = m.Groups["a"].Value;
            }
            return ws.RangeOf(text, cell2);
        }

        /// <summary>
        /// At most six ranges, where Excel takes thirty; ranges from other sheets are joined as
        /// areas of Arg1's sheet, where Excel raises an error.
        /// </summary>
        public Range Union(Range Arg1, Range Arg2, object Arg3 = null, object Arg4 = null, object Arg5 = null, object Arg6 = null)
        {
            var areas = new List<Area>(Arg1.AreaList);
            foreach (var r in new object[] { Arg2, Arg3, Arg4, Arg5, Arg6 }.OfType<Range>()) areas.AddRange(r.AreaList);
            return new Range(Arg1.Worksheet, areas);
        }

        /// <summary>
        /// At most four ranges here, where Excel takes thirty.
        /// </summary>
        public Range Intersect(Range Arg1, Range Arg2, object Arg3 = null, object Arg4 = null)
        {
            if (Arg1.Worksheet != Arg2.Worksheet) return null;
            var areas = new List<Area>();
            foreach (var a in Arg1.AreaList)
                foreach (var b in Arg2.AreaList)
                {
                    int r1 = Math.Max(a.R1, b.R1), c1 = Math.Max(a.C1, b.C1), r2 = Math.Min(a.R2, b.R2), c2 = Math.Min(a.C2, b.C2);
                    if (r1 <= r2 && c1 <= c2) areas.Add(new Area(r1, c1, r2, c2));
                }
            Range result = areas.Count == 0 ? null : new Range(Arg1.Worksheet, areas);
            foreach (var r in new[] { Arg3, Arg4 }.OfType<Range>()) result = result == null ? null : Intersect(result, r);
            return result;
        }

        /// <summary>Type 8 asks for a range in a plain dialog: OK gives the Range, Cancel gives False.
        /// Other types give the text typed (Cancel: False).</summary>
        public object InputBox(object Prompt, object Title = null, object Default = null, object Left = null, object Top = null,
            object HelpFile = null, object HelpContextID = null, object Type = null)
        {
            string start = Default is Range d ? d.Address : Default != null ? Convert.ToString(Default) : (Convert.ToInt32(Type ?? 2) == 8 && ActiveSheet != null ? ActiveSheet.Selected.Address : "");
            string answer = InputDialog.Ask(Convert.ToString(Prompt), Convert.ToString(Title ?? "Microsoft Excel"), start);
            if (answer == null) return false;
            return Convert.ToInt32(Type ?? 2) == 8 ? (object)ResolveRange(answer, null) : answer;
        }

        /// <summary>No reading dictionary here: the first call gives the text itself, the next call
        /// without arguments gives "" (as Excel does for text with no other reading).</summary>
        public string GetPhonetic(object Text = null)
        {
            return Text != null ? Convert.ToString(Text) : "";
        }

        /// <summary>
        /// Does nothing here, whereas Excel's Quit ends the application.
        /// </summary>
        public void Quit() { }
        public void Dispose(bool disposeEventBinding) { }

        internal void Activate(Workbook wb) { S.ActiveBook = wb; }
        internal Workbook NewBook(string name = null)
        {
            var wb = new Workbook(this, name ?? "Book" + (++S.BookCounter));
            S.Books.Add(wb);
            S.ActiveBook = wb;
            return wb;
        }
    }

    /// <summary>Default indexer over a resolver: lets Range("A1"), Cells(r, c), Rows(i) bind like
    /// Excel's parameterized properties from VB and C# dynamic.</summary>
    public class RangeAccessor : COMObject
    {
        private readonly Func<object[], Range> _get;
        internal RangeAccessor(Func<object[], Range> get) { _get = get; }
        [IndexerName("Item")]
        public Range this[object Cell1, object Cell2 = null] => _get(new[] { Cell1, Cell2 });
    }

    public class Window : COMObject
    {
        private readonly Workbook _wb;
        internal Window(Workbook wb) { _wb = wb; }
        public Sheets SelectedSheets => new Sheets(_wb, _wb.SelectedSheets.Count > 0 ? _wb.SelectedSheets : new List<Worksheet> { _wb.ActiveSheet });
        public Worksheet ActiveSheet => _wb.ActiveSheet;
    }

    /// <summary>
    /// Always 0 here, where Excel counts the open Protected View windows.
    /// </summary>
    public class ProtectedViewWindows : COMObject { public int Count => 0; }

    public class Dialogs : COMObject
    {
        private readonly Application _app;
        internal Dialogs(Application app) { _app = app; }
        [IndexerName("Item")]
        public Dialog this[XlBuiltInDialog index] => new Dialog(_app, index);
    }

    /// <summary>xlDialogEditColor: a colour dialog whose choice goes into the active workbook's palette.</summary>
    public class Dialog : COMObject
    {
        private readonly Application _app;
        /// <summary>
        /// The kind is ignored, so every built-in dialog shows this colour dialog, where Excel
        /// shows the dialog the index names.
        /// </summary>
        internal Dialog(Application app, XlBuiltInDialog kind) { _app = app; }
        public bool Show(object Arg1 = null, object Arg2 = null, object Arg3 = null, object Arg4 = null)
        {
            var wb = _app.ActiveWorkbook;
            int index = Convert.ToInt32(Arg1 ?? 1);
            using (var dlg = new System.Windows.Forms.ColorDialog { Color = System.Drawing.ColorTranslator.FromOle(wb.Colors[index]) })
            {
                if (dlg.ShowDialog() != System.Windows.Forms.DialogResult.OK) return false;
                wb.Colors[index] = System.Drawing.ColorTranslator.ToOle(dlg.Color);
                return true;
            }
        }
    }

    public class Workbooks : COMObject, IEnumerable
    {
        private readonly Application _app;
        internal Workbooks(Application app) { _app = app; }
        public Application Application => _app;
        public int Count => _app.S.Books.Count;
        [IndexerName("Item")]
        public Workbook this[object Index] => Index is string s
            ? _app.S.Books.FirstOrDefault(b => string.Equals(b.Name, s, StringComparison.OrdinalIgnoreCase)) ?? throw new ArgumentException("Subscript out of range: " + s)
            : _app.S.Books[Convert.ToInt32(Index) - 1];
        public IEnumerator GetEnumerator() => _app.S.Books.ToList().GetEnumerator();

        /// <summary>
        /// Template is ignored, so a new book always starts with one worksheet, where Excel builds
        /// it from the template given.
        /// </summary>
        public Workbook Add(object Template = null)
        {
            var wb = _app.NewBook();
            wb.Worksheets.AddSheet(null);
            wb.Saved = true;
            return wb;
        }

        /// <summary>
        /// Only Filename is read; ReadOnly, Password and the other options have no effect, whereas
        /// Excel applies them.
        /// </summary>
        public Workbook Open(string Filename, object UpdateLinks = null, object ReadOnly = null, object Format = null, object Password = null,
            object WriteResPassword = null, object IgnoreReadOnlyRecommended = null, object Origin = null, object Delimiter = null,
            object Editable = null, object Notify = null, object Converter = null, object AddToMru = null, object Local = null, object CorruptLoad = null)
        {
            string full = System.IO.Path.GetFullPath(Filename);
            var open = _app.S.Books.FirstOrDefault(b => string.Equals(b.FullName, full, StringComparison.OrdinalIgnoreCase));
            if (open != null) { _app.Activate(open); return open; }
            var wb = _app.NewBook(System.IO.Path.GetFileName(full));
            wb.FullName = full;
            try { XlsxFile.Load(wb, full); }
            catch { _app.S.Books.Remove(wb); _app.S.ActiveBook = _app.S.Books.LastOrDefault(); throw; }
            wb.ActiveSheet = wb.Worksheets.List.FirstOrDefault();
            wb.Saved = true;
            return wb;
        }

        /// <summary>Parses a text file into a new workbook as Excel does: delimited (DataType 1) or fixed
        /// width (2, FieldInfo holds the column starts), from StartRow, in the given code page.</summary>
        public void OpenText(string Filename, object Origin = null, object StartRow = null, object DataType = null, object TextQualifier = null,
            object ConsecutiveDelimiter = null, object Tab = null, object Semicolon = null, object Comma = null, object Space = null,
            object Other = null, object OtherChar = null, object FieldInfo = null, object TextVisualLayout = null, object DecimalSeparator = null,
            object ThousandsSeparator = null, object TrailingMinusNumbers = null, object Local = null)
        {
            // Origin is a code page, or one of Excel's platform constants (1 Mac, 2 Windows, 3 MS-DOS) read as the system's.
            int origin = Origin is int || Origin is double || Origin is long || Origin is short ? Convert.ToInt32(Origin) : 0;
            var enc = origin > 3 ? System.Text.Encoding.GetEncoding(origin) : System.Text.Encoding.Default;
            var lines = System.IO.File.ReadAllLines(Filename, enc).Skip(Math.Max(0, Convert.ToInt32(StartRow ?? 1) - 1)).ToList();
            var wb = _app.NewBook(System.IO.Path.GetFileName(Filename));
            wb.FullName = System.IO.Path.GetFullPath(Filename);
            var ws = wb.Worksheets.AddSheet(null);
            ws.Name = System.IO.Path.GetFileNameWithoutExtension(Filename);
            char quote = Convert.ToInt32(TextQualifier ?? (int)XlTextQualifier.xlTextQualifierDoubleQuote) == (int)XlTextQualifier.xlTextQualifierSingleQuote ? '\''
                : Convert.ToInt32(TextQualifier ?? 1) == (int)XlTextQualifier.xlTextQualifierNone ? '\0' : '"';
            var delims = new List<char>();
            if (Flag(Tab)) delims.Add('\t');
            if (Flag(Semicolon)) delims.Add(';');
            if (Flag(Comma)) delims.Add(',');
            if (Flag(Space)) delims.Add(' ');
            if (Flag(Other) && !string.IsNullOrEmpty(Convert.ToString(OtherChar))) delims.Add(Convert.ToString(OtherChar)[0]);
            bool fixedWidth = Convert.ToInt32(DataType ?? 1) == 2;
            // FieldInfo counts only for fixed width; for delimited text Excel reads it as
            // per-column formats, and DecimalSeparator and ThousandsSeparator are never read here.
            var starts = FieldStarts(FieldInfo, out var textStarts);
            for (int i = 0; i < lines.Count; i++)
            {
                var fields = fixedWidth ? SplitFixed(lines[i], starts) : SplitDelimited(lines[i], delims, quote, Flag(ConsecutiveDelimiter));
                for (int c = 0; c < fields.Count; c++)
                    if (fields[c] != "") ws.CellAt(i + 1, c + 1).Value = fixedWidth && textStarts.Contains(starts[c]) ? fields[c] : Cell.Parse(fields[c]);
            }
            wb.ActiveSheet = ws;
            wb.Saved = true;
        }

        private static bool Flag(object o) => o != null && Convert.ToBoolean(o);

        /// <summary>FieldInfo of fixed-width text: rows of (start, type), as a 2-D array or an array of
        /// pairs; type 2 keeps the field as text.</summary>
        private static List<int> FieldStarts(object fieldInfo, out HashSet<int> textStarts)
        {
            var starts = new List<int>();
            textStarts = new HashSet<int>();
            if (fieldInfo is Array arr && arr.Rank == 2)
                for (int i = arr.GetLowerBound(0); i <= arr.GetUpperBound(0); i++)
                {
                    int start = Convert.ToInt32(arr.GetValue(i, arr.GetLowerBound(1)));
                    starts.Add(start);
                    // Only type 2 (text) is honoured; other types, such as 9, with which Excel
                    // skips the column, import the field as a general value.
                    if (Convert.ToInt32(arr.GetValue(i, arr.GetLowerBound(1) + 1)) == 2) textStarts.Add(start);
                }
            else if (fieldInfo is Array pairs)
                foreach (var item in pairs)
                    starts.Add(item is Array pair ? Convert.ToInt32(pair.GetValue(pair.GetLowerBound(0))) : Convert.ToInt32(item));
            if (starts.Count == 0 || starts[0] != 0) starts.Insert(0, 0);
            return starts.Distinct().OrderBy(x => x).ToList();
        }

        private static List<string> SplitFixed(string line, List<int> starts)
        {
            var result = new List<string>();
            for (int i = 0; i < starts.Count && starts[i] < line.Length; i++)
            {
                int end = i + 1 < starts.Count ? Math.Min(starts[i + 1], line.Length) : line.Length;
                result.Add(line.Substring(starts[i], end - starts[i]).Trim());
            }
            return result;
        }

        private static List<string> SplitDelimited(string line, List<char> delims, char quote, bool consecutive)
        {
            var result = new List<string>();
            var sb = new System.Text.StringBuilder();
            bool inQuote = false, lastWasDelim = false;
            for (int i = 0; i < line.Length; i++)
            {
                char ch = line[i];
                if (quote != '\0' && ch == quote)
                {
                    if (inQuote && i + 1 < line.Length && line[i + 1] == quote) { sb.Append(quote); i++; }
                    else inQuote = !inQuote;
                    lastWasDelim = false;
                }
                else if (!inQuote && delims.Contains(ch))
                {
                    if (!(consecutive && lastWasDelim)) { result.Add(sb.ToString()); sb.Clear(); }
                    lastWasDelim = true;
                }
                else { sb.Append(ch); lastWasDelim = false; }
            }
            result.Add(sb.ToString());
            return result;
        }

        /// <summary>
        /// Every book is dropped unsaved and without a prompt; Excel asks about books with unsaved
        /// changes.
        /// </summary>
        public void Close() { foreach (var wb in _app.S.Books.ToList()) wb.Close(false); }
    }

    public partial class Workbook : COMObject
    {
        internal readonly Application App;
        internal readonly List<Worksheet> SelectedSheets = new List<Worksheet>();
        internal readonly List<NameItem> NameList = new List<NameItem>();
        internal readonly int[] Palette = (int[])DefaultPalette.Clone();
        private Worksheet _active;

        internal Workbook(Application app, string name) { App = app; Name = name; Worksheets = new Sheets(this, null); }

        public Application Application => App;
        public Application Parent => App;
        public string Name { get; private set; }
        public string FullName { get => _fullName ?? Name; internal set { _fullName = value; Name = System.IO.Path.GetFileName(value); } }
        private string _fullName;
        public string Path => _fullName == null ? "" : System.IO.Path.GetDirectoryName(_fullName);
        public Sheets Worksheets { get; }
        public Sheets Sheets => Worksheets;
        // Activating a sheet outside the selected group ungroups: it is then selected alone.
        public Worksheet ActiveSheet { get => _active ?? Worksheets.List.FirstOrDefault(); internal set { if (!SelectedSheets.Contains(value)) SelectedSheets.Clear(); _active = value; } }
        public bool Saved { get; set; }
        public bool ReadOnly { get; internal set; }
        public Names Names => new Names(this, null);
        /// <summary>The book's window (one a book here), whichever book is active.</summary>
        public Window Windows(object Index) => new Window(this);

        /// <summary>The 56-colour palette behind ColorIndex, settable as in Excel (Colors(i) = RGB).</summary>
        public ColorsAccessor Colors => new ColorsAccessor(this);

        public void Activate() { App.Activate(this); }
        public void Save() { SaveAs(FullName); }

        /// <summary>
        /// FileFormat, the passwords and the other options are never read, where Excel saves in the
        /// format asked for.
        /// </summary>
        public void SaveAs(object Filename = null, object FileFormat = null, object Password = null, object WriteResPassword = null,
            object ReadOnlyRecommended = null, object CreateBackup = null, object AccessMode = null, object ConflictResolution = null,
            object AddToMru = null, object TextCodepage = null, object TextVisualLayout = null, object Local = null)
        {
            string path = System.IO.Path.GetFullPath(Convert.ToString(Filename ?? FullName));
            XlsxFile.Save(this, path);
            FullName = path;
            Saved = true;
        }

        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
            // With SaveChanges omitted the book closes unsaved and without asking, where Excel
            // prompts if the book has changes.
            if (SaveChanges != null && Convert.ToBoolean(SaveChanges)) SaveAs(Filename ?? FullName);
            App.S.Books.Remove(this);
            if (App.S.ActiveBook == this) App.S.ActiveBook = App.S.Books.LastOrDefault();
        }

        internal static readonly int[] DefaultPalette = new[] {
            0x000000, 0xFFFFFF, 0xFF0000, 0x00FF00, 0x0000FF, 0xFFFF00, 0xFF00FF, 0x00FFFF, 0x800000, 0x008000, 0x000080, 0x808000,
            0x800080, 0x008080, 0xC0C0C0, 0x808080, 0x9999FF, 0x993366, 0xFFFFCC, 0xCCFFFF, 0x660066, 0xFF8080, 0x0066CC, 0xCCCCFF,
            0x000080, 0xFF00FF, 0xFFFF00, 0x00FFFF, 0x800080, 0x800000, 0x008080, 0x0000FF, 0x00CCFF, 0xCCFFFF, 0xCCFFCC, 0xFFFF99,
            0x99CCFF, 0xFF99CC, 0xCC99FF, 0xFFCC99, 0x3366FF, 0x33CCCC, 0x99CC00, 0xFFCC00, 0xFF9900, 0xFF6600, 0x666699, 0x969696,
            0x003366, 0x339966, 0x003300, 0x333300, 0x993300, 0x993366, 0x333399, 0x333333 }
            .Select(rgb => ((rgb >> 16) & 0xFF) | (rgb & 0xFF00) | ((rgb & 0xFF) << 16)).ToArray();
    }

    public class ColorsAccessor : COMObject
    {
        private readonly Workbook _wb;
        internal ColorsAccessor(Workbook wb) { _wb = wb; }
        [IndexerName("Item")]
        public int this[object Index] { get => _wb.Palette[Convert.ToInt32(Index) - 1]; set => _wb.Palette[Convert.ToInt32(Index) - 1] = value; }
    }

    /// <summary>Sheets and Worksheets of a workbook, or a chosen subset (SelectedSheets).</summary>
    public class Sheets : COMObject, IEnumerable
    {
        private readonly Workbook _wb;
        private readonly List<Worksheet> _subset;
        internal Sheets(Workbook wb, List<Worksheet> subset) { _wb = wb; _subset = subset; }
        internal List<Worksheet> List => _subset ?? _wb.SheetList;
        public Workbook Parent => _wb;
        public Application Application => _wb.App;
        public int Count => List.Count;
        [IndexerName("Item")]
        public Worksheet this[object Index] => Index is string s
            ? Find(s) ?? throw new ArgumentException("Subscript out of range: " + s)
            : List[Convert.ToInt32(Index) - 1];
        internal Worksheet Find(string name) => List.FirstOrDefault(w => string.Equals(w.Name, name, StringComparison.OrdinalIgnoreCase));
        public IEnumerator GetEnumerator() => List.ToList().GetEnumerator();

        /// <summary>
        /// Type is ignored, so only worksheets are added, where Excel can add other sheet kinds by
        /// Type.
        /// </summary>
        public Worksheet Add(object Before = null, object After = null, object Count = null, object Type = null)
        {
            Worksheet ws = null;
            int n = Convert.ToInt32(Count ?? 1);
            for (int i = 0; i < n; i++)
            {
                int at = Before is Worksheet b ? _wb.SheetList.IndexOf(b) : After is Worksheet a ? _wb.SheetList.IndexOf(a) + 1 : (ws == null ? _wb.SheetList.IndexOf(_wb.ActiveSheet) : _wb.SheetList.IndexOf(ws));
                ws = AddSheet(null, Math.Max(0, at));
            }
            _wb.ActiveSheet = ws;
            return ws;
        }

        internal Worksheet AddSheet(string name, int at = -1)
        {
            int k = _wb.SheetList.Count + 1;
            while (name == null || Find(name) != null) name = "Sheet" + k++;
            var ws = new Worksheet(_wb, name);
            if (at < 0 || at > _wb.SheetList.Count) _wb.SheetList.Add(ws); else _wb.SheetList.Insert(at, ws);
            _wb.Saved = false;
            return ws;
        }

        /// <summary>
        /// Replace is ignored and the group always replaces the selection; in Excel, Replace False
        /// adds to it.
        /// </summary>
        public void Select(object Replace = null) { _wb.SelectedSheets.Clear(); _wb.SelectedSheets.AddRange(List); }
        public void Copy(object Before = null, object After = null) { foreach (var ws in List.ToList()) ws.Copy(Before, After); }
    }

    public partial class Workbook
    {
        internal readonly List<Worksheet> SheetList = new List<Worksheet>();
    }
}
