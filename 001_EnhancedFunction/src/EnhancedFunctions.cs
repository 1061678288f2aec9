/*
 * Exposes static Excel worksheet functions through Excel-DNA: regex matching and replacing on
 * text, phonetic readings of a cell, picking one piece of a split cell, a lookup by several
 * conditions, a membership test over a range, and a report on how a range overlaps the sheet's
 * used range. Flag and index arguments arrive as strings, and each function parses them itself.
 * Most of the functions catch exceptions and return text instead of raising an Excel error.
 * Arguments marked AllowReference arrive as ExcelReference objects, and their cell values are read
 * with GetValue. The lookup passes each per-cell test to EnhancedUtils.IsConditionMatch.
 */
using GalviNor.EnhancedFunction;
using ExcelDna.Integration;
using NetOffice.ExcelApi;
using NetOffice.ExcelApi.Enums;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;

/// <summary>
/// Holds only static methods, and each one is registered as a worksheet function by its
/// ExcelFunction attribute.
/// </summary>
public class EnhancedFunctions
{
    /// <summary>
    /// Joins every regex match in InputString into one string, with ConcatChars between matches, so
    /// "a1b22" with pattern \d+ and ConcatChars "," gives "1,22".
    /// </summary>
    [ExcelFunction(Description = "GalviNor Function: RegexMatch,  Ex:=RegexMatch($A$1, \"\\d+\",\"\\r\\n\", TRUE, FALSE)")]
    public static string RegexMatch([ExcelArgument(Name = "InputString", Description = "InputString, Ex:$A$1")]string InputString = "",
                        [ExcelArgument(Name = "RegexPattern", Description = "RegexPattern, Ex:\\d+")]string RegexPattern = "",
                        [ExcelArgument(Name = "ConcatChars", Description = "ConcatChars, Ex:\\r\\n;\\t")]string ConcatChars = "",
                        [ExcelArgument(Name = "IgnoreCase", Description = "IgnoreCase, Ex:TRUE")]string IgnoreCase = "",
                        [ExcelArgument(Name = "MultipleLines", Description = "MultipleLines, Ex:TRUE")]string MultipleLines = "")
    {
        //Check Regex
        try
        {
            string sRet = "";
            RegexOptions ops = RegexOptions.None;
            // A flag counts as on for "TRUE", "YES" or "Y" in any case, for "1", or when left
            // empty, so leaving out IgnoreCase makes matching case-insensitive; any other text,
            // such as "FALSE" or "0", leaves it off.
            if (IgnoreCase.ToUpper().Equals("TRUE") || IgnoreCase.Equals("1") || IgnoreCase.ToUpper().Equals("YES") || IgnoreCase.ToUpper().Equals("Y") || IgnoreCase.Equals(""))
            {
                ops = ops | RegexOptions.IgnoreCase;
            }
            // Multiline makes ^ and $ match at each line break inside the cell text as well as at
            // the ends of the whole string.
            if (MultipleLines.ToUpper().Equals("TRUE") || MultipleLines.Equals("1") || MultipleLines.ToUpper().Equals("YES") || MultipleLines.ToUpper().Equals("Y") || MultipleLines.Equals(""))
            {
                ops = ops | RegexOptions.Multiline;
            }
            // A cell cannot easily hold control characters, so the typed two-character escapes \r,
            // \n and \t become real carriage return, line feed and tab; "\r\n" therefore joins
            // matches on separate lines.
            ConcatChars = ConcatChars.Replace(@"\r", "\r");
            ConcatChars = ConcatChars.Replace(@"\n", "\n");
            ConcatChars = ConcatChars.Replace(@"\t", "\t");
            // An invalid pattern throws here, and the catch turns that into the text result below.
            var rg = new Regex(RegexPattern, ops);
            MatchCollection Matches = rg.Matches(InputString);
            foreach (Match match in Matches)
            {
                // An empty result so far means this is the first match, so nothing is put in front
                // of it.
                if (sRet.Equals(""))
                {
                    sRet = match.Value;
                }
                else
                {
                    sRet = sRet + ConcatChars + match.Value;
                }
            }
            return sRet;
        }
        catch (Exception ex)
        {
            // Any failure, for example a malformed pattern, is shown in the cell as this fixed
            // text instead of an Excel error value.
            return "ERROR:N/A";
        }


    }


    /// <summary>
    /// Replaces every match of RegexPattern in InputString with ReplaceString, so "a1b22" with \d+
    /// and "#" gives "a#b#".
    /// </summary>
    [ExcelFunction(Description = "GalviNor Function: RegexReplace Ex: =RegexReplace($A$1, \"\\d+\",$C$1, TRUE, FALSE)")]
    public static string RegexReplace([ExcelArgument(Name = "InputString", Description = "InputString, Ex: $A$1")]string InputString = "",
                        [ExcelArgument(Name = "RegexPattern", Description = "RegexPattern, Ex:\\d+")]string RegexPattern = "",
                        [ExcelArgument(Name = "ReplaceString", Description = "ReplaceString, Ex:$C$1")]string ReplaceString = "",
                        [ExcelArgument(Name = "IgnoreCase", Description = "IgnoreCase, Ex:TRUE")]string IgnoreCase = "",
                        [ExcelArgument(Name = "MultipleLines", Description = "MultipleLines, Ex:TRUE")]string MultipleLines = "")
    {
        //Check Regex
        try
        {
            RegexOptions ops = RegexOptions.None;
            // The same flag rules as in RegexMatch apply, so an empty IgnoreCase or MultipleLines
            // turns that option on.
            if (IgnoreCase.ToUpper().Equals("TRUE") || IgnoreCase.Equals("1") || IgnoreCase.ToUpper().Equals("YES") || IgnoreCase.ToUpper().Equals("Y") || IgnoreCase.Equals(""))
            {
                ops = ops | RegexOptions.IgnoreCase;
            }
            if (MultipleLines.ToUpper().Equals("TRUE") || MultipleLines.Equals("1") || MultipleLines.ToUpper().Equals("YES") || MultipleLines.ToUpper().Equals("Y") || MultipleLines.Equals(""))
            {
                ops = ops | RegexOptions.Multiline;
            }
            var rg = new Regex(RegexPattern, ops);
            // ReplaceString goes through Regex.Replace, so substitutions such as $1 insert
            // captured groups.
            return rg.Replace(InputString, ReplaceString);
        }
        catch (Exception ex)
        {
            return "ERROR:N/A";
        }


    }


    /// <summary>
    /// Returns the phonetic reading that Excel's Application.GetPhonetic gives for the referenced
    /// cell's value, or, when GetAll is on, every reading it offers, one per line.
    /// </summary>
    [ExcelFunction(Description = "GalviNor Function: GetPhonetic Ex: =GetPhonetic($A$1, FALSE)")]
    public static string GetPhonetic([ExcelArgument(AllowReference = true, Name = "InputRange", Description = "InputRange, Ex:$A$1")] object InputRange,
                                     [ExcelArgument(Name = "GetAll", Description = "GetAll, Ex:TRUE")]string GetAll = "")
    {
        // Errors, including an InputRange that is not a cell reference and so fails the cast, are
        // returned as "ERROR:" followed by the exception message.
        try
        {

            //might get multiple phonetic, ref https://stackoverflow.com/questions/17969503/get-all-the-phonetic-characters-in-excel-2013
            //Get the Range
            ExcelReference rg = (ExcelReference)InputRange;

            // Wraps the running Excel instance in a NetOffice Application so that its GetPhonetic
            // method can be called.
            Application Apps = new Application(null, ExcelDnaUtil.Application);
            // An empty cell gives an empty result without asking Excel for a reading.
            if (rg.GetValue() == ExcelEmpty.Value)
            {
                return "";
            }
            // The first call with the text gives the first reading; later calls without an
            // argument step through the other candidate readings for that same text.
            string sPhonetic = Apps.GetPhonetic(rg.GetValue());
            string sPhonetics = sPhonetic;

            // Unlike the regex flags, an empty GetAll counts as off, so by default only the first
            // reading is returned.
            if (GetAll.ToUpper().Equals("TRUE") || GetAll.Equals("1") || GetAll.ToUpper().Equals("YES") || GetAll.ToUpper().Equals("Y"))
            {
                // Stops once Excel returns an empty string, which means no more readings are left.
                while (sPhonetic != "")
                {
                    sPhonetic = Apps.GetPhonetic();
                    sPhonetics = sPhonetics + "\r\n" + sPhonetic;
                }

            }

            return sPhonetics;
        }
        catch (Exception ex)
        {
            return "ERROR:" + ex.Message;
        }


    }

    /// <summary>
    /// Splits the referenced cell's text on SplitString and returns the piece at the 1-based
    /// Position, so "a,b,c" with "," and "2" gives "b".
    /// </summary>
    [ExcelFunction(Description = "GalviNor Function: SplitX, Split the string in cell $A$1 by \",\" and get the 2nd splited. Ex: =SplitX($A$1, \",\", 2)")]
    public static object SplitX([ExcelArgument(AllowReference = true, Name = "InputCell", Description = "InputCell, Ex: $A$1")]object InputCell,
                                [ExcelArgument(Name = "SplitString", Description = "SplitString, Ex:,")]string SplitString = "",
                                [ExcelArgument(Name = "Position", Description = "Position, Default 1, Ex:1")]string Position = "1")
    {
        // Every failure, including input that is not a cell reference, gives an empty string
        // rather than an error.
        try
        {

            //Get the Range
            ExcelReference rg = (ExcelReference)InputCell;
            // An empty cell gives an empty result before Position is parsed.
            if (rg.GetValue() == ExcelEmpty.Value)
            {
                return "";
            }
            long pos = -1;
            // Position text that is not a whole number, such as "x", gives an empty result.
            if (long.TryParse(Position, out pos))
            {
                // Position 0 or a negative position gives an empty result, because positions start
                // at 1.
                if (pos <= 0)
                {
                    return "";
                }

                // StringSplitOptions.None keeps empty pieces, so "a,,c" split on "," has three
                // pieces, and Position 2 returns "".
                string[] sStr = rg.GetValue().ToString().Split(new string[] { SplitString }, StringSplitOptions.None);

                // A position past the last piece, for example 4 for "a,b,c", gives an empty result
                // instead of an index error.
                if (sStr.Length < pos)
                {
                    return "";
                }
                return sStr[pos - 1];
            }
            else
            {
                return "";
            }

        }
        catch (Exception ex)
        {
            return "";
        }


    }


    /// <summary>
    /// Scans the range top to bottom and returns the result-column value of the first row where
    /// every given condition holds, or an empty string when no row qualifies.
    /// </summary>
    [ExcelFunction(Description = "GalviNor Function: Vlookup by multiple conditions(Max 5). Can use =,==,>,<,>=,<=,<>,!=,LIKE,IN as condition. Ex: =VlookupByConditions(A1:D5,5,1,\"=\",\"1234\",2,\">\",0)")]
    public static object VlookupByConditions([ExcelArgument(AllowReference = true, Name = "InputRange", Description = "The excel range for lookup, Ex: $A$1")] object tbl_array, //Input Range
                                [ExcelArgument(Name = "result_col_idx", Description = "Result column index, start from 1, Ex:1")]string result_col_idx = "", //Lookup result colomn
                                [ExcelArgument(Name = "condition_col_idx1", Description = "The column index of condition1, Ex:1")]string condition_col_idx1 = "", //Condition1 column
                                [ExcelArgument(Name = "operator1", Description = "Compare operator, =,==,>,<,>=,<=,<>,!=,LIKE,IN, Ex:=")]string op1 = "",
                                [ExcelArgument(AllowReference = true, Name = "condition1", Description = "condition1, Ex: $A1 or 1234")]object condition1 = null,
                                [ExcelArgument(Name = "condition_col_idx2", Description = "The column index of condition2, Ex:1")]string condition_col_idx2 = "", //Condition2 column
                                [ExcelArgument(Name = "operator2", Description = "Compare operator, =,==,>,<,>=,<=,<>,!=,LIKE,IN, Ex:=")]string op2 = "",
                                [ExcelArgument(AllowReference = true, Name = "condition2", Description = "condition2, Ex: $A1 or 1234")]object condition2 = null,
                                [ExcelArgument(Name = "condition_col_idx3", Description = "The column index of condition3, Ex:1")]string condition_col_idx3 = "", //Condition3 column
                                [ExcelArgument(Name = "operator3", Description = "Compare operator, =,==,>,<,>=,<=,<>,!=,LIKE,IN, Ex:=")]string op3 = "",
                                [ExcelArgument(AllowReference = true, Name = "condition3", Description = "condition3, Ex: $A1 or 1234")]object condition3 = null,
                                [ExcelArgument(Name = "condition_col_idx4", Description = "The column index of condition4, Ex:1")]string condition_col_idx4 = "", //Condition4 column
                                [ExcelArgument(Name = "operator4", Description = "Compare operator, =,==,>,<,>=,<=,<>,!=,LIKE,IN, Ex:=")]string op4 = "",
                                [ExcelArgument(AllowReference = true, Name = "condition4", Description = "condition4, Ex: $A1 or 1234")]object condition4 = null,
                                [ExcelArgument(Name = "condition_col_idx5", Description = "The column index of condition5, Ex:1")]string condition_col_idx5 = "", //Condition5 column
                                [ExcelArgument(Name = "operator5", Description = "Compare operator, =,==,>,<,>=,<=,<>,!=,LIKE,IN, Ex:=")]string op5 = "",
                                [ExcelArgument(AllowReference = true, Name = "condition5", Description = "condition5, Ex: $A1 or 1234")]object condition5 = null)
    {

        // Exceptions are caught, and their message is shown as the cell's value.
        try
        {
            // A condition whose column index is missing or not a positive number is switched off,
            // and its check is counted as passed.
            bool noCheckCondition2 = false;  //Var for no condition2
            bool noCheckCondition3 = false;  //Var for no condition3
            bool noCheckCondition4 = false;  //Var for no condition4
            bool noCheckCondition5 = false;  //Var for no condition5

            //Convert int
            int i_condition_col_idx1 = 0;
            // TryParse leaves 0 for text that is not a number, and the checks below treat 0 as not
            // given.
            int.TryParse(condition_col_idx1, out i_condition_col_idx1);
            int i_condition_col_idx2 = 0;
            int.TryParse(condition_col_idx2, out i_condition_col_idx2);
            int i_condition_col_idx3 = 0;
            int.TryParse(condition_col_idx3, out i_condition_col_idx3);
            int i_condition_col_idx4 = 0;
            int.TryParse(condition_col_idx4, out i_condition_col_idx4);
            int i_condition_col_idx5 = 0;
            int.TryParse(condition_col_idx5, out i_condition_col_idx5);
            int i_result_col_idx = 0;
            int.TryParse(result_col_idx, out i_result_col_idx);

            //Check result col input
            if (i_condition_col_idx1 <= 0)
            {
                // Condition 1 is required; without a valid column for it the function returns this
                // message instead of searching.
                return string.Format("condition_col_idx1's value is not valid. {0}", condition_col_idx1);
            }
            if (i_result_col_idx <= 0)
            {
                return string.Format("result_col_idx's value is not valid. {0}", result_col_idx);
            }
            if (i_condition_col_idx2 <= 0)
            {
                noCheckCondition2 = true;
            }
            if (i_condition_col_idx3 <= 0)
            {
                noCheckCondition3 = true;
            }
            if (i_condition_col_idx4 <= 0)
            {
                noCheckCondition4 = true;
            }
            if (i_condition_col_idx5 <= 0)
            {
                noCheckCondition5 = true;
            }

            // A tbl_array that is not a range reference throws here, and its message becomes the
            // result.
            ExcelReference rg = (ExcelReference)tbl_array;

            // The row count includes both ends, so a range of rows 2 to 5 gives 4 rows to scan.
            int CntRow = rg.RowLast - rg.RowFirst + 1;

            ExcelReference xRg;

            bool bCheck1;
            bool bCheck2;
            bool bCheck3;
            bool bCheck4;
            bool bCheck5;

            // Each row's flags are reset first, so a pass on one row never carries over to the
            // next.
            for (int r = 0; r < CntRow; r++)
            {
                bCheck1 = false;
                bCheck2 = false;
                bCheck3 = false;
                bCheck4 = false;
                bCheck5 = false;
                // ExcelReference indexes are zero-based sheet positions, so the offset r is added
                // to the range's first row.
                int row = rg.RowFirst + r;

                //Check if Match  conditions 1
                xRg = new ExcelReference(row, row, rg.ColumnFirst + i_condition_col_idx1 - 1, rg.ColumnFirst + i_condition_col_idx1 - 1, rg.SheetId);
                if (xRg.GetValue() != ExcelEmpty.Value)
                {
                    // An empty condition cell leaves bCheck1 false, so that row cannot match
                    // whatever the operator is.
                    if (EnhancedUtils.IsConditionMatch(xRg.GetValue(), op1, condition1))
                    {
                        bCheck1 = true;
                    }
                }
                //Check condition2
                if (i_condition_col_idx2 > 0)
                {
                    // Column indexes are relative to the range's first column; with the range
                    // starting in column B, an index of 2 reads column C, since ColumnFirst is 1
                    // and 1 + 2 - 1 = 2.
                    xRg = new ExcelReference(row, row, rg.ColumnFirst + i_condition_col_idx2 - 1, rg.ColumnFirst + i_condition_col_idx2 - 1, rg.SheetId);
                    if (xRg.GetValue() != ExcelEmpty.Value)
                    {
                        if (EnhancedUtils.IsConditionMatch(xRg.GetValue().ToString(), op2, condition2))
                        {
                            bCheck2 = true;
                        }
                    }
                }

                //Check condition3
                if (i_condition_col_idx3 > 0)
                {
                    xRg = new ExcelReference(row, row, rg.ColumnFirst + i_condition_col_idx3 - 1, rg.ColumnFirst + i_condition_col_idx3 - 1, rg.SheetId);
                    if (xRg.GetValue() != ExcelEmpty.Value)
                    {
                        if (EnhancedUtils.IsConditionMatch(xRg.GetValue().ToString(), op3, condition3))
                        {
                            bCheck3 = true;
                        }
                    }
                }

                //Check condition4
                if (i_condition_col_idx4 > 0)
                {
                    xRg = new ExcelReference(row, row, rg.ColumnFirst + i_condition_col_idx4 - 1, rg.ColumnFirst + i_condition_col_idx4 - 1, rg.SheetId);
                    if (xRg.GetValue() != ExcelEmpty.Value)
                    {
                        if (EnhancedUtils.IsConditionMatch(xRg.GetValue().ToString(), op4, condition4))
                        {
                            bCheck4 = true;
                        }
                    }
                }

                //Check condition5
                if (i_condition_col_idx5 > 0)
                {
                    xRg = new ExcelReference(row, row, rg.ColumnFirst + i_condition_col_idx5 - 1, rg.ColumnFirst + i_condition_col_idx5 - 1, rg.SheetId);
                    if (xRg.GetValue() != ExcelEmpty.Value)
                    {
                        if (EnhancedUtils.IsConditionMatch(xRg.GetValue().ToString(), op5, condition5))
                        {
                            bCheck5 = true;
                        }
                    }
                }


                //Set No Check Condition to True, Passed
                if (noCheckCondition2)
                {
                    bCheck2 = true;
                }

                if (noCheckCondition3)
                {
                    bCheck3 = true;
                }

                if (noCheckCondition4)
                {
                    bCheck4 = true;
                }

                if (noCheckCondition5)
                {
                    bCheck5 = true;
                }

                // All five checks must hold, so the conditions combine as a logical AND.
                if (bCheck1 && bCheck2 && bCheck3 && bCheck4 && bCheck5)
                {
                    xRg = new ExcelReference(row, row, rg.ColumnFirst + i_result_col_idx - 1, rg.ColumnFirst + i_result_col_idx - 1, rg.SheetId);
                    // A matching row whose result cell is empty is skipped, and the scan moves on
                    // to later rows.
                    if (xRg.GetValue() != ExcelEmpty.Value)
                    {
                        // Returns the cell's own value as an object, so numbers stay numbers and
                        // are not turned into text.
                        return xRg.GetValue();
                    }
                }


            }
            //No matched.
            return "";
        }
        catch (Exception ex)
        {
            return ex.Message;

        }


    }
    /// <summary>
    /// Returns TRUE when any cell of the referenced range holds a value equal to item, and FALSE
    /// when none does or when the first argument is not a range reference.
    /// </summary>
    [ExcelFunction(Description = "GalviNor Function: Contains. Check if the array contains an item. Ex :=Contains(A1:D8, \"1\")")]
    public static bool Contains([ExcelArgument(AllowReference = true, Name = "InputRange", Description = "The data range, Ex: A1:D8")] object tbl_array, //Input Range
                                [ExcelArgument(AllowReference = true, Name = "Item", Description = "The item, Ex: \"1\"")] object item) //Input Range
    {
        ExcelReference InputRg = tbl_array as ExcelReference;
        if (InputRg == null)
        {
            return false;
        }

        // The range values are flattened into one list, so every cell in every column is searched;
        // a one-cell range gives its single value, which is searched as one value.
        object values = InputRg.GetValue();
        // Cast over the two-dimensional array walks every element, so cells from all rows and
        // columns end up in one flat list.
        object[] arrayA = values is object[,] ? ((IEnumerable)values).Cast<object>().ToArray() : new[] { values };
        // An item given as a cell reference is compared by its value.
        ExcelReference itemRg = item as ExcelReference;
        // With no reference, item is compared as the literal value that Excel passed in.
        object itemValue = itemRg != null ? itemRg.GetValue() : item;
        // The test uses object equality, so type counts: a number cell arrives as a double and
        // does not equal the text "1".
        if (arrayA.Contains(itemValue))
        {
            return true;
        }
        return false;

    }



    /// <summary>
    /// Reports the address of the sheet's used range, the address of the input range, and their
    /// overlap: either its single value or its size in rows and columns.
    /// </summary>
    [ExcelFunction(Description = "GalviNor Function: UsedRangeCheck. Returns information about the size of the used part of a range. Ex: =UsedRangeCheck($A1)", IsMacroType = true)]
    public static string UsedRangeCheck([ExcelArgument(AllowReference = true, Name = "CurrentRange", Description = "The current range, Ex: $A$1")]object current_range)
    {
        // Only a sheet reference can be checked, so any other argument gives this message.
        ExcelReference xlsInputRg = current_range as ExcelReference;
        if (xlsInputRg == null)
        {
            return "!!! Not a sheet reference";
        }

        // Turns the reference into A1-style address text, which is then used to get a COM Range
        // object from the Excel application.
        object xlsRef = XlCall.Excel(XlCall.xlfReftext, xlsInputRg, true);
        dynamic app = ExcelDnaUtil.Application;
        dynamic inputRange = app.Range[xlsRef];
        // The used range is read from the input range's parent, which is its worksheet.
        dynamic usedRange = inputRange.Parent.UsedRange;
        // Intersect gives null when the two ranges do not overlap, which is tested next.
        dynamic xlsInputRange = app.Intersect(usedRange, inputRange);
        if (xlsInputRange == null)
        {   // The intersection was empty
            return string.Format("UsedRange on sheet was {0}. Input range was {1}. Intersection was empty.",
              usedRange.Address,
              inputRange.Address);
        }

        // Value2 returns a single value for one cell (null for an empty one, shown as nothing) and
        // an object[,] for more than one, so there are two branches below.
        object xlsValue = xlsInputRange.Value2;
        // The as cast yields null for a single value, which picks the one-value message below.
        object[,] xlsVals = xlsValue as object[,];
        if (xlsVals == null)
        {
            return string.Format(
              "UsedRange on sheet was {0}. Input range was {1}. Intersection was {2} and returned the value {3}",
              usedRange.Address,
              inputRange.Address,
              xlsInputRange.Address,
              xlsValue);
        }
        else
        {   // we got an array back
            // Size is worked out from the array bounds of each dimension, upper minus lower plus
            // one, so rows 1 to 3 and columns 1 to 2 are reported as 3 x 2.
            return string.Format(
              "UsedRange on sheet was {0}. Input range was {1}. Intersection was {2} and returned an array of size {3} x {4}",
                  usedRange.Address,
                  inputRange.Address,
                  xlsInputRange.Address,
                  xlsVals.GetUpperBound(0) - xlsVals.GetLowerBound(0) + 1,
                  xlsVals.GetUpperBound(1) - xlsVals.GetLowerBound(1) + 1);
        }
    }
}
