/*
 * Worksheet functions, registered through Excel-DNA's ExcelFunction attribute, that test one value
 * against a condition. IsConditionMatch reads each argument from a cell reference or takes it as
 * given. It classifies both sides as numeric or not, then picks a double comparison or a text
 * comparison for the operator. LIKE hands off to IsStringLike, and IN splits the condition text
 * into a list. IsStringLike turns a SQL-style pattern into an anchored regular expression, and
 * neither method keeps state between calls.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using ExcelDna.Integration;

namespace GalviNor.EnhancedFunction
{
    public static class EnhancedUtils
    {
        #region IsConditionMatch

        /// <summary>
        /// Value and condition may arrive as references (read through GetValue), as a worksheet
        /// call passes them, or as plain values (used as they are), as VlookupByConditions passes them.
        /// </summary>
        [ExcelFunction(Description = "GalviNor Function: Match by condition. Ex: =IsConditionMatch(A1,\">\",1)")]
        public static bool IsConditionMatch([ExcelArgument(AllowReference = true, Name = "value", Description = "The value cell, Ex:A1")]object range,
            [ExcelArgument(Name = "operator", Description = "Compare operator, =,==,>,<,>=,<=,<>,!=,LIKE,IN, Ex:=")] string op,
            [ExcelArgument(AllowReference = true, Name = "condition", Description = "Condition, Ex: $A1 or 1234")] object conditionRange)
        {
            bool isDoubleCurrentValue;
            bool isDoubleCondValue;
            double double_cond_value = 0;
            double double_current_value = 0;
            //Get Current Value
            ExcelReference current_excel_reference = range as ExcelReference;
            // ExcelReference.GetValue returns a scalar for one cell and an object[,] for a
            // multi-cell range, so CurrentValue and CondValue may be arrays.
            object CurrentValue = current_excel_reference != null ? current_excel_reference.GetValue() : range;
            //Get condition value
            ExcelReference cond_excel_reference = conditionRange as ExcelReference;
            object CondValue = cond_excel_reference != null ? cond_excel_reference.GetValue() : conditionRange;

            if (CurrentValue == null && CondValue == null)
            {
                return false;
            }
            // The current value counts as numeric when its type is numeric or its text parses as a
            // double, so a text cell holding "12" compares as 12.
            if (CurrentValue.GetType() == typeof(double) || CurrentValue.GetType() == typeof(Int64)
                || CurrentValue.GetType() == typeof(Int32) || CurrentValue.GetType() == typeof(Decimal))
            {
                isDoubleCurrentValue = true;
                double.TryParse(CurrentValue.ToString(), out double_current_value);
            }
            else if (double.TryParse(CurrentValue.ToString(), out double_current_value))
            {
                isDoubleCurrentValue = true;
            }
            else
            {
                isDoubleCurrentValue = false;
            }
            // The condition counts as numeric only by its type, so a text condition "12" stays
            // text and every operator compares it as text.
            if (CondValue.GetType() == typeof(double) || CondValue.GetType() == typeof(Int64)
                || CondValue.GetType() == typeof(Int32) || CondValue.GetType() == typeof(Decimal))
            {
                isDoubleCondValue = true;
                double.TryParse(CondValue.ToString(), out double_cond_value);
            }
            else
            {
                isDoubleCondValue = false;
            }
            string cond_string_value = "";
            // Non-numeric conditions are flattened to text for LIKE and IN. The values of a
            // multi-cell reference are joined with commas; anything that is not a reference falls
            // back to its text.
            if (!isDoubleCondValue)
            {
                // Example: a range A1:A3 holding a, b and 1 becomes "a,b,1", ready for IN to
                // split.
                if (cond_excel_reference != null && CondValue is Object[,] cond_arr_value)
                {
                    cond_string_value = String.Join(",", cond_arr_value.Cast<object>());
                }
                else
                {
                    cond_string_value = CondValue.ToString();
                }
            }

            // Operators are matched case-insensitively, so "like" and "in" work; any operator not
            // listed breaks out and returns false.
            switch (op.ToUpper())
            {
                case "=":
                case "==":
                    // Doubles are compared first, and Equals on the raw objects is a second chance
                    // when the doubles differ.
                    if (isDoubleCurrentValue && isDoubleCondValue)
                    {
                        if (double_cond_value == double_current_value)
                        {
                            return true;
                        }
                        else if (CondValue.Equals(CurrentValue))
                        {
                            return true;
                        }
                    }
                    else if (CondValue.ToString().Equals(CurrentValue.ToString()) ||
                        ((("".Equals(CurrentValue) ? ExcelEmpty.Value : CurrentValue) == ExcelEmpty.Value) &&
                        (("".Equals(CondValue) ? ExcelEmpty.Value : CondValue) == ExcelEmpty.Value)))
                    {
                        // Reached on equal text, or when each side is an empty string or
                        // ExcelEmpty, so an empty cell matches a "" condition.
                        return true;
                    }
                    break;
                case "<>":
                case "!=":
                    // Numerically equal values fall through to false; without two numbers, any
                    // difference in text counts as a match.
                    if (isDoubleCurrentValue && isDoubleCondValue)
                    {
                        if (double_cond_value != double_current_value)
                        {
                            return true;
                        }
                    }
                    else if (!CondValue.ToString().Equals(CurrentValue.ToString()))
                    {
                        return true;
                    }
                    break;
                case ">":
                    if (isDoubleCurrentValue && isDoubleCondValue)
                    {
                        // Both sides are parsed again from their text before comparing; a cell
                        // holding 10 against a numeric condition 9 gives 10 > 9, so true.
                        if (double.TryParse(CondValue.ToString(), out double_cond_value)
                            && double.TryParse(CurrentValue.ToString(), out double_current_value) && double_current_value > double_cond_value)
                        {
                            return true;
                        }
                    }
                    else if (CurrentValue.ToString().CompareTo(CondValue.ToString()) > 0)
                    {
                        // The text branch uses String.CompareTo, which compares by culture; a
                        // value 10 against a text condition "9" compares "10" with "9", which
                        // sorts first, so > returns false.
                        return true;
                    }
                    break;
                case "<":
                    if (isDoubleCurrentValue && isDoubleCondValue)
                    {
                        if (double.TryParse(CondValue.ToString(), out double_cond_value)
                            && double.TryParse(CurrentValue.ToString(), out double_current_value) && double_current_value < double_cond_value)
                        {
                            return true;
                        }
                    }
                    else if (CurrentValue.ToString().CompareTo(CondValue.ToString()) < 0)
                    {
                        return true;
                    }
                    break;
                case ">=":
                    if (isDoubleCurrentValue && isDoubleCondValue)
                    {
                        if (double.TryParse(CondValue.ToString(), out double_cond_value)
                            && double.TryParse(CurrentValue.ToString(), out double_current_value) && double_current_value >= double_cond_value)
                        {
                            return true;
                        }
                    }
                    else if (CurrentValue.ToString().CompareTo(CondValue.ToString()) > 0
                        || CondValue.ToString().Equals(CurrentValue.ToString()))
                    {
                        // On text, >= is a CompareTo greater-than or an exact, case-sensitive
                        // match of the two strings.
                        return true;
                    }
                    break;
                case "<=":
                    if (isDoubleCurrentValue && isDoubleCondValue)
                    {
                        if (double.TryParse(CondValue.ToString(), out double_cond_value)
                            && double.TryParse(CurrentValue.ToString(), out double_current_value) && double_current_value <= double_cond_value)
                        {
                            return true;
                        }
                    }
                    else if (CurrentValue.ToString().CompareTo(CondValue.ToString()) < 0
                        || CondValue.ToString().Equals(CurrentValue.ToString()))
                    {
                        // On text, <= is a CompareTo less-than or an exact match, the mirror of
                        // >=.
                        return true;
                    }
                    break;
                case "LIKE":
                    // LIKE runs only when at least one side is not numeric, so two numbers never
                    // match. With a numeric condition, cond_string_value stays empty and only an
                    // empty current text matches.
                    if (!isDoubleCurrentValue || !isDoubleCondValue)
                    {
                        if (IsStringLike(CurrentValue.ToString(), cond_string_value))
                        {
                            return true;
                        };
                    }
                    return false;
                case "IN":
                    string[] valuestring;
                    // Both ',' and ';' separate items, and the current text must equal one item
                    // exactly. Example: condition "a,b;c" with value "b" returns true. With a
                    // numeric condition, the list is a single empty item.
                    valuestring = cond_string_value.Split(new Char[] { ',', ';' });
                    if (valuestring.Contains(CurrentValue.ToString()))
                    {
                        return true;
                    }
                    return false;
                default:
                    break;
            }
            return false;
        }
        #endregion

        #region IsStringLike

        /// <summary>
        /// Declared as an extension method, so it can also be called as text.IsStringLike(pattern)
        /// from C#.
        /// </summary>
        [ExcelFunction(Description = "GalviNor Function: If the string match by like condition. Ex: =IsStringLike(\"123456\",\"%345%\")")]
        public static bool IsStringLike([ExcelArgument(Name = "StringForSearch", Description = "The string for search, Ex:\"123456\"")]this string StringForSearch, [ExcelArgument(Name = "StringToFind", Description = "The string to find, Ex:\"%345%\"")] string StringToFind)
        {
            // Regex metacharacters . $ { ( | ) * + ? and \ are escaped first, so they match
            // literally. Then '_' becomes '.' (any one character) and '%' becomes ".*" (any run).
            // Example: "%345%" becomes ".*345.*".
            string pattern = new Regex(@"\.|\$|\{|\(|\||\)|\*|\+|\?|\\").Replace(StringToFind, m => @"\" + m)
                         .Replace('_', '.').Replace("%", ".*");

            // \A and \z anchor the whole string, so "345" alone does not match "123456".
            // Singleline lets '.' match newlines as well, and matching stays case-sensitive.
            return new Regex(@"\A" + pattern + @"\z", RegexOptions.Singleline).IsMatch(StringForSearch);
        }
        #endregion
    }
}
