// Stand-in for Excel's file I/O: reads and writes the in-memory workbooks as .xlsx through the
// served package ClosedXML (values, formulas, number formats, fonts/fills, locked flags, hidden
// rows/columns, comments, hyperlinks, defined names, headers/footers, tab colours).
using System;
using System.IO;
using System.Linq;
using ClosedXML.Excel;
using NetOffice.ExcelApi.Enums;

namespace NetOffice.ExcelApi
{
    internal static class XlsxFile
    {
        internal static void Load(Workbook wb, string path)
        {
            using (var stream = File.OpenRead(path))
            using (var x = new XLWorkbook(stream))
            {
                foreach (var xs in x.Worksheets)
                {
                    var ws = wb.Worksheets.AddSheet(xs.Name);
                    foreach (var xc in xs.CellsUsed(XLCellsUsedOptions.All))
                    {
                        var cell = ws.CellAt(xc.Address.RowNumber, xc.Address.ColumnNumber);
                        if (xc.HasFormula) { cell.Formula = "=" + xc.FormulaA1; cell.Value = ToObject(xc.CachedValue); }
                        else cell.Value = ToObject(xc.Value);
                        cell.NumberFormat = string.IsNullOrEmpty(xc.Style.NumberFormat.Format) ? (xc.Style.NumberFormat.NumberFormatId == 49 ? "@" : "General") : xc.Style.NumberFormat.Format;
                        cell.Bold = xc.Style.Font.Bold;
                        cell.Locked = xc.Style.Protection.Locked;
                        // A font colour equal to black is left unset on load, so it reads back as
                        // no colour, and bold is the only font attribute carried over, where Excel
                        // also keeps italic, size and the rest.
                        if (xc.Style.Font.FontColor.ColorType == XLColorType.Color && xc.Style.Font.FontColor.Color.ToArgb() != System.Drawing.Color.Black.ToArgb()) cell.FontColor = System.Drawing.ColorTranslator.ToOle(xc.Style.Font.FontColor.Color);
                        if (xc.Style.Fill.PatternType != XLFillPatternValues.None && xc.Style.Fill.BackgroundColor.ColorType == XLColorType.Color) cell.FillColor = System.Drawing.ColorTranslator.ToOle(xc.Style.Fill.BackgroundColor.Color);
                        // Only the bottom edge is read, and any style on it becomes one continuous
                        // line; Save then writes a thin outline on all four sides, so Excel's
                        // per-edge border styles do not survive a round trip.
                        if (xc.Style.Border.BottomBorder != XLBorderStyleValues.None) cell.Border = XlLineStyle.xlContinuous;
                        if (xc.HasComment) cell.Comment = xc.GetComment().Text;
                        if (xc.HasHyperlink)
                        {
                            var h = xc.GetHyperlink();
                            cell.Link = new Hyperlink(ws, Worksheet.Key(xc.Address.RowNumber, xc.Address.ColumnNumber),
                                h.IsExternal ? h.ExternalAddress.OriginalString : "", h.IsExternal ? "" : h.InternalAddress);
                        }
                        if (cell.Value == null && cell.Formula == null && cell.NumberFormat == "General" && !cell.Bold && cell.FontColor == null && cell.FillColor == null && cell.Comment == null && cell.Link == null && cell.Border == XlLineStyle.xlLineStyleNone)
                            ws.CellMap.Remove(Worksheet.Key(xc.Address.RowNumber, xc.Address.ColumnNumber));
                    }
                    foreach (var row in xs.RowsUsed(XLCellsUsedOptions.All).Where(r => r.IsHidden)) ws.HiddenRows.Add(row.RowNumber());
                    foreach (var col in xs.ColumnsUsed(XLCellsUsedOptions.All).Where(c => c.IsHidden)) ws.HiddenCols.Add(col.ColumnNumber());
                    foreach (var n in xs.DefinedNames) ws.NameList.Add(new Name { Book = wb, Scope = ws, Name = n.Name, RefersTo = "=" + n.RefersTo });
                    ws.PageSetup.LeftHeader = xs.PageSetup.Header.Left.GetText(XLHFOccurrence.AllPages);
                    ws.PageSetup.CenterHeader = xs.PageSetup.Header.Center.GetText(XLHFOccurrence.AllPages);
                    ws.PageSetup.RightHeader = xs.PageSetup.Header.Right.GetText(XLHFOccurrence.AllPages);
                    ws.PageSetup.LeftFooter = xs.PageSetup.Footer.Left.GetText(XLHFOccurrence.AllPages);
                    ws.PageSetup.CenterFooter = xs.PageSetup.Footer.Center.GetText(XLHFOccurrence.AllPages);
                    ws.PageSetup.RightFooter = xs.PageSetup.Footer.Right.GetText(XLHFOccurrence.AllPages);
                    if (xs.TabColor != null && xs.TabColor.ColorType == XLColorType.Color) ws.Tab.Color = System.Drawing.ColorTranslator.ToOle(xs.TabColor.Color);
                    // Every non-visible state, very hidden included, loads as plain hidden, unlike
                    // Excel, which keeps a very hidden sheet very hidden.
                    if (xs.Visibility != XLWorksheetVisibility.Visible) ws.Visible = XlSheetVisibility.xlSheetHidden;
                }
                foreach (var n in x.DefinedNames) wb.NameList.Add(new Name { Book = wb, Name = n.Name, RefersTo = "=" + n.RefersTo });
            }
        }

        private static object ToObject(XLCellValue v)
        {
            switch (v.Type)
            {
                case XLDataType.Blank: return null;
                case XLDataType.Boolean: return v.GetBoolean();
                case XLDataType.Number: return v.GetNumber();
                case XLDataType.DateTime: return v.GetDateTime();
                case XLDataType.TimeSpan: return v.GetTimeSpan().TotalDays;
                case XLDataType.Error: return v.GetError().ToString();
                default: return v.GetText();
            }
        }

        internal static void Save(Workbook wb, string path)
        {
            using (var x = new XLWorkbook())
            {
                foreach (var ws in wb.SheetList)
                {
                    var xs = x.Worksheets.Add(ws.Name);
                    foreach (var kv in ws.CellMap)
                    {
                        int r = (int)(kv.Key / Worksheet.Key1), c = (int)(kv.Key % Worksheet.Key1);
                        var cell = kv.Value; var xc = xs.Cell(r, c);
                        if (cell.Formula != null) { try { xc.FormulaA1 = cell.Formula.Substring(1); } catch { xc.Value = cell.Formula; } }
                        else if (cell.Value is double d) xc.Value = d;
                        else if (cell.Value is bool b) xc.Value = b;
                        else if (cell.Value is DateTime t) xc.Value = t;
                        else if (cell.Value != null) xc.Value = Convert.ToString(cell.Value);
                        if (cell.NumberFormat != "General") xc.Style.NumberFormat.Format = cell.NumberFormat;
                        if (cell.Bold) xc.Style.Font.Bold = true;
                        if (!cell.Locked) xc.Style.Protection.Locked = false;
                        if (cell.FontColor is int fc) xc.Style.Font.FontColor = XLColor.FromColor(System.Drawing.ColorTranslator.FromOle(fc));
                        if (cell.FillColor is int bc) xc.Style.Fill.BackgroundColor = XLColor.FromColor(System.Drawing.ColorTranslator.FromOle(bc));
                        if (cell.Border != XlLineStyle.xlLineStyleNone) xc.Style.Border.OutsideBorder = XLBorderStyleValues.Thin;
                        if (cell.Comment != null) xc.GetComment().AddText(cell.Comment);
                        if (cell.Link != null)
                            xc.SetHyperlink(cell.Link.Address != "" ? new XLHyperlink(cell.Link.Address) : new XLHyperlink(cell.Link.SubAddress));
                    }
                    foreach (var r in ws.HiddenRows) xs.Row(r).Hide();
                    foreach (var c in ws.HiddenCols) xs.Column(c).Hide();
                    foreach (var n in ws.NameList) TryAddName(() => xs.DefinedNames.Add(n.Name, n.RefersTo.TrimStart('=')));
                    xs.PageSetup.Header.Left.AddText(ws.PageSetup.LeftHeader);
                    xs.PageSetup.Header.Center.AddText(ws.PageSetup.CenterHeader);
                    xs.PageSetup.Header.Right.AddText(ws.PageSetup.RightHeader);
                    xs.PageSetup.Footer.Left.AddText(ws.PageSetup.LeftFooter);
                    xs.PageSetup.Footer.Center.AddText(ws.PageSetup.CenterFooter);
                    xs.PageSetup.Footer.Right.AddText(ws.PageSetup.RightFooter);
                    if (ws.Tab.Color is int tc) xs.SetTabColor(XLColor.FromColor(System.Drawing.ColorTranslator.FromOle(tc)));
                }
                if (x.Worksheets.Count == 0) x.Worksheets.Add("Sheet1");
                foreach (var n in wb.NameList) TryAddName(() => x.DefinedNames.Add(n.Name, n.RefersTo.TrimStart('=')));
                using (var ms = new MemoryStream())
                {
                    x.SaveAs(ms);
                    File.WriteAllBytes(path, ms.ToArray());
                }
            }
        }

        private static void TryAddName(Action add) { try { add(); } catch (Exception) { /* a name Excel would keep but ClosedXML refuses stays in memory only */ } }
    }
}
