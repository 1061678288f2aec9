// ExcelHost: the start program that plays Excel's part. It creates the stand-in application, opens
// the workbooks named on the command line (or a new one), loads both COM add-ins and the worksheet
// functions, and shows the active sheet in a grid with the add-ins' ribbon buttons above it.
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using ExcelDna.Integration;
using NetOffice.ExcelApi;
using Application = NetOffice.ExcelApi.Application;

namespace ExcelHost
{
    public class HostForm : Form
    {
        private readonly Application _app;
        private readonly AddIns _addIns;
        private readonly Functions _functions;
        private readonly DataGridView _grid = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersWidth = 60 };
        private readonly ComboBox _books = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 220 };
        // The sheet tabs, in columns scrolled sideways when they do not fit: Ctrl/Shift+click selects
        // several, as the application's selected sheets.
        private readonly ListBox _sheets = new ListBox { SelectionMode = SelectionMode.MultiExtended, MultiColumn = true, ColumnWidth = 110, Width = 560, Height = 40, IntegralHeight = false };
        private readonly FlowLayoutPanel _ribbon = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true, WrapContents = true };
        private readonly ToolTip _tips = new ToolTip();
        private bool _filling;

        public HostForm(Application app, AddIns addIns, Functions functions)
        {
            _app = app; _addIns = addIns; _functions = functions;
            Text = "ExcelHost"; Width = 1100; Height = 750;
            var menu = new MenuStrip();
            var file = new ToolStripMenuItem("File");
            file.DropDownItems.Add("Open...", null, (s, e) => OpenFile());
            file.DropDownItems.Add("Save", null, (s, e) => { if (_app.ActiveWorkbook.Path == "") SaveAs(); else _app.ActiveWorkbook.Save(); RefreshAll(); });
            file.DropDownItems.Add("Save As...", null, (s, e) => SaveAs());
            file.DropDownItems.Add("New", null, (s, e) => { _app.Workbooks.Add(); RefreshAll(); });
            file.DropDownItems.Add("Exit", null, (s, e) => Close());
            menu.Items.Add(file);
            menu.Items.Add(new ToolStripMenuItem("Refresh", null, (s, e) => RefreshAll()));
            foreach (var b in addIns.Buttons)
            {
                var button = new Button { Text = b.Label, AutoSize = true, Name = b.Id, TextImageRelation = TextImageRelation.ImageAboveText };
                // Images and screentips are asked for only once, since Invalidate does nothing in
                // this host; Excel asks again after an invalidation.
                if (b.GetImage != null && b.Call(b.GetImage) is Image img) button.Image = new Bitmap(img, 24, 24);
                if (b.GetScreentip != null) _tips.SetToolTip(button, Convert.ToString(b.Call(b.GetScreentip)));
                var rb = b;
                // RefreshAll recomputes no formula: the host recomputes only after a grid edit and
                // at start, while Excel recalculates on every change.
                button.Click += (s, e) => { rb.Call(rb.OnAction); RefreshAll(); };
                _ribbon.Controls.Add(button);
            }
            var bar = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true };
            bar.Controls.AddRange(new Control[] { new Label { Text = "Workbook", AutoSize = true, Padding = new Padding(0, 6, 0, 0) }, _books, new Label { Text = "Sheet", AutoSize = true, Padding = new Padding(0, 6, 0, 0) }, _sheets });
            Controls.Add(_grid); Controls.Add(bar); Controls.Add(_ribbon); Controls.Add(menu);
            MainMenuStrip = menu;
            _books.SelectedIndexChanged += (s, e) => { if (!_filling) { _app.Workbooks[_books.SelectedIndex + 1].Activate(); RefreshAll(); } };
            _sheets.SelectedIndexChanged += (s, e) => { if (!_filling) PickSheets(); };
            _grid.SelectionChanged += (s, e) => PushSelection();
            _grid.CellBeginEdit += (s, e) => { var c = Sheet?.Peek(e.RowIndex + 1, e.ColumnIndex + 1); if (c?.Formula != null) _grid[e.ColumnIndex, e.RowIndex].Value = c.Formula; };
            _grid.CellEndEdit += (s, e) => CellEdited(e.RowIndex, e.ColumnIndex);
            Activated += (s, e) => RefreshAll();
            // Closing unloads the add-ins without asking about unsaved workbooks, as Excel would.
            FormClosing += (s, e) => _addIns.Unload();
            RefreshAll();
        }

        private Worksheet Sheet => _app.ActiveSheet;

        private void OpenFile()
        {
            using (var d = new OpenFileDialog { Filter = "Excel workbooks|*.xlsx;*.xlsm;*.xls|All files|*.*" })
                if (d.ShowDialog(this) == DialogResult.OK) { _app.Workbooks.Open(d.FileName); RefreshAll(); }
        }

        private void SaveAs()
        {
            using (var d = new SaveFileDialog { Filter = "Excel workbook|*.xlsx", FileName = _app.ActiveWorkbook.Name })
                if (d.ShowDialog(this) == DialogResult.OK) { _app.ActiveWorkbook.SaveAs(d.FileName); RefreshAll(); }
        }

        private void CellEdited(int row, int col)
        {
            if (_filling || Sheet == null) return;
            var text = Convert.ToString(_grid[col, row].Value) ?? "";
            Sheet.Cells[row + 1, col + 1].Value = text;
            _functions.Recalculate(_app.ActiveWorkbook);
            BeginInvoke(new Action(RefreshAll));
        }

        private void PickSheets()
        {
            var wb = _app.ActiveWorkbook;
            var picked = _sheets.SelectedIndices.Cast<int>().Select(i => wb.SheetList[i]).ToList();
            if (picked.Count == 0) return;
            if (!picked.Contains(Sheet)) picked[0].Activate();
            wb.SelectedSheets.Clear();
            wb.SelectedSheets.AddRange(picked);
            RefreshAll();
        }

        private void PushSelection()
        {
            if (_filling || Sheet == null || _grid.SelectedCells.Count == 0) return;
            var cells = _grid.SelectedCells.Cast<DataGridViewCell>().ToList();
            // Cells picked apart become one rectangle around them, e.g. B2 and D5 give B2:D5,
            // where Excel keeps a selection of several areas.
            var range = Sheet.Cells[cells.Min(c => c.RowIndex) + 1, cells.Min(c => c.ColumnIndex) + 1]
                .Resize(cells.Max(c => c.RowIndex) - cells.Min(c => c.RowIndex) + 1, cells.Max(c => c.ColumnIndex) - cells.Min(c => c.ColumnIndex) + 1);
            range.Select();
        }

        public void RefreshAll()
        {
            // The host always keeps a workbook open and adds one when none is left, where Excel
            // can run with no workbook.
            if (_app.ActiveWorkbook == null) _app.Workbooks.Add();
            _filling = true;
            try
            {
                _books.Items.Clear();
                foreach (Workbook wb in _app.Workbooks) _books.Items.Add(wb.Name);
                _books.SelectedIndex = _app.S.Books.IndexOf(_app.ActiveWorkbook);
                _sheets.Items.Clear();
                foreach (Worksheet ws in _app.ActiveWorkbook.Worksheets) _sheets.Items.Add(ws.Name);
                foreach (var ws in _app.ActiveWorkbook.SelectedSheets.Contains(Sheet) ? _app.ActiveWorkbook.SelectedSheets : new[] { Sheet }.ToList()) _sheets.SetSelected(ws.Index - 1, true);
                Text = "ExcelHost - " + _app.ActiveWorkbook.Name;
                var used = Sheet.UsedRange;
                // Only the used range plus margins is shown, at least 50 rows by 26 columns: a
                // used range from row 1 of 40 rows gives 1 + 40 + 20 = 61 rows, while Excel shows
                // the whole sheet.
                int rows = Math.Max(used.Row + used.Rows.Count + 20, 50), cols = Math.Max(used.Column + used.Columns.Count + 3, 26);
                _grid.ColumnCount = cols;
                _grid.RowCount = rows;
                for (int c = 0; c < cols; c++) { _grid.Columns[c].HeaderText = Worksheet.ColumnLetters(c + 1); _grid.Columns[c].SortMode = DataGridViewColumnSortMode.NotSortable; }
                for (int r = 0; r < rows; r++)
                {
                    _grid.Rows[r].HeaderCell.Value = (r + 1).ToString();
                    for (int c = 0; c < cols; c++)
                    {
                        var cell = Sheet.Peek(r + 1, c + 1);
                        var g = _grid[c, r];
                        g.Value = Range.Format(cell);
                        g.Style.BackColor = cell?.FillColor is int fill ? ColorTranslator.FromOle(fill) : Color.Empty;
                        g.Style.ForeColor = cell?.FontColor is int fore ? ColorTranslator.FromOle(fore) : Color.Empty;
                        g.ToolTipText = cell?.Comment ?? cell?.Formula ?? "";
                    }
                }
                var sel = Sheet.Selected;
                // Only the selection's top-left cell is marked, where Excel highlights the whole
                // selection.
                if (sel.Row <= rows && sel.Column <= cols) { _grid.ClearSelection(); _grid[sel.Column - 1, sel.Row - 1].Selected = true; }
            }
            finally { _filling = false; }
        }

        [STAThread]
        public static void Main(string[] args)
        {
            System.Windows.Forms.Application.EnableVisualStyles();
            // As in Excel: an add-in's unhandled error shows the .NET error dialog (Continue
            // goes on) instead of ending the host, which is what Mono does without a handler.
            System.Windows.Forms.Application.ThreadException += (s, e) => { using (var d = new ThreadExceptionDialog(e.Exception)) d.ShowDialog(); };
            var app = new Application();
            ExcelDnaUtil.Application = app;
            foreach (var path in args) app.Workbooks.Open(path);
            if (args.Length == 0) app.Workbooks.Add();
            string dir = Path.GetDirectoryName(typeof(HostForm).Assembly.Location);
            var functions = new Functions(System.Reflection.Assembly.LoadFrom(Path.Combine(dir, "GalviNor.EnhancedFunction.dll")));
            foreach (Workbook wb in app.Workbooks) functions.Recalculate(wb);
            var addIns = new AddIns();
            addIns.Load(app);
            System.Windows.Forms.Application.Run(new HostForm(app, addIns, functions));
        }
    }
}
