// ExcelHost's part of Excel-DNA: registers the [ExcelFunction] methods of the worksheet-function
// assembly and computes cell formulas =Name(arg, ...) that call them.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using ExcelDna.Integration;
using NetOffice.ExcelApi;

namespace ExcelHost
{
    public class Functions
    {
        private readonly Dictionary<string, MethodInfo> _methods = new Dictionary<string, MethodInfo>(StringComparer.OrdinalIgnoreCase);

        public Functions(params Assembly[] assemblies)
        {
            foreach (var m in assemblies.SelectMany(a => a.GetTypes()).SelectMany(t => t.GetMethods(BindingFlags.Public | BindingFlags.Static)))
            {
                var attr = m.GetCustomAttribute<ExcelFunctionAttribute>();
                // Only methods marked [ExcelFunction] are registered; Excel-DNA by default also
                // exports other public static methods unless ExplicitExports is set.
                if (attr != null) _methods[attr.Name ?? m.Name] = m;
            }
        }

        public IEnumerable<string> Names => _methods.Keys;

        /// <summary>True when the formula calls a registered function; the cell then holds its result.</summary>
        public bool TryCompute(Worksheet ws, string formula, out object result)
        {
            result = null;
            // Only a formula that is one call of a registered function is computed; Excel also
            // evaluates built-in functions, operators and nested formulas.
            var m = Regex.Match(formula ?? "", @"^=\s*([A-Za-z_][\w.]*)\s*\((.*)\)\s*$", RegexOptions.Singleline);
            if (!m.Success || !_methods.TryGetValue(m.Groups[1].Value, out var method)) return false;
            var args = SplitArgs(m.Groups[2].Value);
            var pars = method.GetParameters();
            var values = new object[pars.Length];
            for (int i = 0; i < pars.Length; i++)
            {
                string arg = i < args.Count ? args[i].Trim() : "";
                values[i] = arg == "" ? (pars[i].HasDefaultValue ? pars[i].DefaultValue : null) : Argument(ws, arg, pars[i]);
            }
            // An exception gives the text "#VALUE! " plus its message, where Excel-DNA returns the
            // #VALUE! error value itself.
            try { result = method.Invoke(null, values); }
            catch (TargetInvocationException ex) { result = "#VALUE! " + ex.InnerException?.Message; }
            return true;
        }

        private static object Argument(Worksheet ws, string arg, ParameterInfo p)
        {
            object literal;
            if (arg.StartsWith("\"")) literal = arg.Substring(1, arg.Length - 2).Replace("\"\"", "\"");
            else if (double.TryParse(arg, NumberStyles.Float, CultureInfo.InvariantCulture, out double d)) literal = d;
            else if (arg.Equals("TRUE", StringComparison.OrdinalIgnoreCase) || arg.Equals("FALSE", StringComparison.OrdinalIgnoreCase)) literal = arg.ToUpperInvariant() == "TRUE";
            else
            {
                var range = ws.Application.ResolveRange(arg.Contains("!") ? arg : "'" + ws.Name + "'!" + arg, null);
                var r = range.AreaList[0];
                var reference = new ExcelReference(r.R1 - 1, r.R2 - 1, r.C1 - 1, r.C2 - 1, ExcelReference.SheetIdOf(range.Worksheet));
                bool allowReference = p.GetCustomAttribute<ExcelArgumentAttribute>()?.AllowReference ?? false;
                if (allowReference) return reference;
                literal = reference.GetValue();
                if (literal is ExcelEmpty) literal = p.ParameterType == typeof(string) ? "" : literal;
            }
            if (p.ParameterType == typeof(string)) return literal is bool b ? (b ? "TRUE" : "FALSE") : Convert.ToString(literal, CultureInfo.InvariantCulture);
            return literal;
        }

        private static List<string> SplitArgs(string text)
        {
            var result = new List<string>();
            int depth = 0, start = 0;
            bool quoted = false;
            for (int i = 0; i < text.Length; i++)
            {
                char c = text[i];
                if (c == '"') quoted = !quoted;
                else if (!quoted && c == '(') depth++;
                else if (!quoted && c == ')') depth--;
                else if (!quoted && depth == 0 && c == ',') { result.Add(text.Substring(start, i - start)); start = i + 1; }
            }
            if (text.Trim() != "" || result.Count > 0) result.Add(text.Substring(start));
            return result;
        }

        /// <summary>Computes every formula cell of the workbook that calls a registered function.</summary>
        public void Recalculate(Workbook wb)
        {
            foreach (var ws in wb.SheetList)
                foreach (var kv in ws.CellMap.Where(kv => kv.Value.Formula != null).ToList())
                    if (TryCompute(ws, kv.Value.Formula, out var value))
                        kv.Value.Value = value is ExcelEmpty ? null : value;
        }
    }
}
