// Stand-in for Excel-DNA's integration API (ExcelDna.Integration), written for this project:
// references read the stand-in application's cells. Only what 001 and ExcelHost call.
using System;
using NetOffice.ExcelApi;

namespace ExcelDna.Integration
{
    [AttributeUsage(AttributeTargets.Method)]
    public class ExcelFunctionAttribute : Attribute
    {
        public string Name, Description, Category;
        public bool IsMacroType, IsVolatile;
    }

    [AttributeUsage(AttributeTargets.Parameter)]
    public class ExcelArgumentAttribute : Attribute
    {
        public string Name, Description;
        public bool AllowReference;
    }

    public sealed class ExcelEmpty
    {
        public static readonly ExcelEmpty Value = new ExcelEmpty();
        private ExcelEmpty() { }
        public override string ToString() => "";
    }

    public static class ExcelDnaUtil
    {
        /// <summary>The host's application; ExcelHost sets it at start.</summary>
        public static object Application { get; set; }
    }

    /// <summary>A block of cells on a sheet, 0-based as in Excel-DNA. SheetId names a sheet of the
    /// host's application (see SheetIdOf).</summary>
    public class ExcelReference
    {
        public ExcelReference(int rowFirst, int rowLast, int columnFirst, int columnLast, IntPtr sheetId)
        { RowFirst = rowFirst; RowLast = rowLast; ColumnFirst = columnFirst; ColumnLast = columnLast; SheetId = sheetId; }
        public ExcelReference(int row, int column, IntPtr sheetId) : this(row, row, column, column, sheetId) { }

        public int RowFirst { get; }
        public int RowLast { get; }
        public int ColumnFirst { get; }
        public int ColumnLast { get; }
        public IntPtr SheetId { get; }

        private static readonly System.Collections.Generic.List<Worksheet> Registry = new System.Collections.Generic.List<Worksheet>();
        /// <summary>The id a sheet goes by in references.</summary>
        public static IntPtr SheetIdOf(Worksheet ws)
        {
            lock (Registry) { if (!Registry.Contains(ws)) Registry.Add(ws); return new IntPtr(Registry.IndexOf(ws) + 1); }
        }
        internal Worksheet Sheet { get { lock (Registry) return Registry[SheetId.ToInt32() - 1]; } }

        internal Range ToRange() => Sheet.Cells[RowFirst + 1, ColumnFirst + 1].Resize(RowLast - RowFirst + 1, ColumnLast - ColumnFirst + 1);

        /// <summary>One cell: its value (ExcelEmpty for an empty cell); several: a 0-based object[,].</summary>
        public object GetValue()
        {
            object Conv(object v) => v ?? ExcelEmpty.Value;
            var r = ToRange();
            if (RowFirst == RowLast && ColumnFirst == ColumnLast) return Conv(r.Value2);
            var src = (object[,])r.Value2;
            var result = new object[RowLast - RowFirst + 1, ColumnLast - ColumnFirst + 1];
            for (int i = 0; i < result.GetLength(0); i++) for (int j = 0; j < result.GetLength(1); j++) result[i, j] = Conv(src[i + 1, j + 1]);
            return result;
        }
    }

    public static class XlCall
    {
        public const int xlfReftext = 146;

        public static object Excel(int xlFunction, params object[] parameters)
        {
            if (xlFunction == xlfReftext && parameters.Length > 0 && parameters[0] is ExcelReference rf)
            {
                var r = rf.ToRange();
                return "[" + r.Worksheet.Parent.Name + "]" + r.Worksheet.Name + "!" + r.Address;
            }
            throw new NotSupportedException("XlCall " + xlFunction);
        }
    }
}
