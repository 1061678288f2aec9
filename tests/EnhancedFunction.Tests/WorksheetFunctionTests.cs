/*
 * Checks the worksheet functions of EnhancedFunctions by writing values into a new workbook's
 * first sheet and having a Functions instance compute a formula string against that sheet. Each
 * test gets a fresh Application and workbook from the constructor, which first points
 * ExcelDnaUtil.Application at that Application. Eval fails the test whenever TryCompute reports
 * that it could not compute the formula, so every assertion on its result also checks that the
 * formula was handled. Some asserts call EnhancedFunctions or EnhancedUtils directly, passing
 * plain values, strings, or ExcelReference objects built by Ref and _functionsRange.
 */
using ExcelDna.Integration;
using ExcelHost;
using GalviNor.EnhancedFunction;
using NetOffice.ExcelApi;
using Xunit;

// The worksheet functions as a cell formula calls them: ExcelHost's Excel-DNA part computes the
// formula over a workbook made here.
public class WorksheetFunctionTests
{
    private readonly Application _app = new Application();
    private readonly Worksheet _ws;
    /// <summary>
    /// Built from the assembly that holds EnhancedFunctions, so formulas can name the functions
    /// defined there.
    /// </summary>
    private readonly Functions _functions = new Functions(typeof(EnhancedFunctions).Assembly);

    public WorksheetFunctionTests()
    {
        // Set before the workbook is made, so any code that reaches Excel through
        // ExcelDnaUtil.Application finds this instance.
        ExcelDnaUtil.Application = _app;
        _ws = _app.Workbooks.Add().Worksheets[1];
    }

    private object Eval(string formula)
    {
        // The formula text is the failure message, so a failed assert shows which call could not
        // be computed.
        Assert.True(_functions.TryCompute(_ws, formula, out var result), formula);
        return result;
    }

    private void Set(string address, object value) => _ws.Range[address].Value = value;

    /// <summary>
    /// Turns a 1-based row and column into ExcelReference's 0-based bounds for one cell: Ref(1, 1)
    /// covers rows 0..0 and columns 0..0 of this sheet.
    /// </summary>
    private ExcelReference Ref(int row, int col) => new ExcelReference(row - 1, row - 1, col - 1, col - 1, ExcelReference.SheetIdOf(_ws));

    [Fact]
    public void RegexMatchJoinsMatchesAndTreatsEmptyOptionsAsOn()
    {
        Set("A1", "a1B22c333");
        Assert.Equal("1,22,333", Eval("=RegexMatch(A1,\"\\d+\",\",\")"));
        Set("A2", "x\nab");
        // With default options "^AB$" matches the "ab" after the line break, so case is ignored
        // and ^ and $ anchor at each line.
        Assert.Equal("ab", Eval("=RegexMatch(A2,\"^AB$\")"));
        // A "FALSE" fourth argument makes the match case-sensitive, while the empty fifth argument
        // still counts as on.
        Assert.Equal("", Eval("=RegexMatch(A2,\"^AB$\",\"\",\"FALSE\",\"\")"));
        // A fifth argument of "0" turns per-line anchoring off, so ^ab$ fails against the whole
        // "x\nab" even with case ignored.
        Assert.Equal("", Eval("=RegexMatch(A2,\"^ab$\",\"\",\"\",\"0\")"));
        // The separator written as \r\n inside the formula comes back as a real carriage return
        // and line feed.
        Assert.Equal("1\r\n22", Eval("=RegexMatch(\"1 22\",\"\\d+\",\"\\r\\n\")"));
    }

    [Fact]
    public void RegexFunctionsGiveErrorTextForABadPattern()
    {
        Set("A1", "abc");
        Assert.Equal("ERROR:N/A", Eval("=RegexMatch(A1,\"(\")"));
        Assert.Equal("ERROR:N/A", Eval("=RegexReplace(A1,\"[\",\"x\")"));
    }

    [Fact]
    public void RegexReplaceUsesGroupsAndIgnoresCaseByDefault()
    {
        Set("A1", "Tokyo-2024");
        Set("C1", "$2/$1");
        // C1's "$2/$1" swaps the two groups, and TOKYO matches "Tokyo" because case is ignored by
        // default.
        Assert.Equal("2024/Tokyo", Eval("=RegexReplace(A1,\"(TOKYO)-(\\d+)\",C1)"));
        // A case-sensitive match finds nothing, so the text comes back unchanged.
        Assert.Equal("Tokyo-2024", Eval("=RegexReplace(A1,\"TOKYO\",\"x\",\"FALSE\")"));
    }

    [Fact]
    public void GetPhoneticGivesTheReadingAndEmptyForAnEmptyCell()
    {
        Set("A1", "東京");
        Assert.Equal("東京", Eval("=GetPhonetic(A1)"));
        Assert.Equal("東京\r\n", Eval("=GetPhonetic(A1,\"TRUE\")"));
        Assert.Equal("", Eval("=GetPhonetic(B9)"));
        // A string in place of a cell reference gives error text rather than an exception.
        Assert.StartsWith("ERROR:", (string)EnhancedFunctions.GetPhonetic("not a reference"));
    }

    [Fact]
    public void SplitXPicksThePieceAndGivesEmptyOutOfRange()
    {
        Set("A1", "a,,c");
        // "a,,c" splits into "a", "" and "c", numbered from 1; piece 2 is the empty middle piece,
        // while 4, 0 and the non-number "x" all fall outside and give "".
        Assert.Equal("c", Eval("=SplitX(A1,\",\",3)"));
        Assert.Equal("", Eval("=SplitX(A1,\",\",2)"));
        Assert.Equal("", Eval("=SplitX(A1,\",\",4)"));
        Assert.Equal("", Eval("=SplitX(A1,\",\",0)"));
        Assert.Equal("", Eval("=SplitX(A1,\",\",\"x\")"));
    }

    [Fact]
    public void VlookupByConditionsFindsTheFirstRowMeetingEveryCondition()
    {
        // id, city, score, result
        Set("B2:E4", new object[,] { { 1, "Oslo", 50, "first" }, { 2, "Oslo", 80, "second" }, { 3, "Rome", 90, "third" } });
        Set("G1", "Oslo");
        // Column 2 equal to G1's "Oslo" keeps ids 1 and 2, column 3 above 60 keeps only id 2 (80),
        // and column 4 of that row is "second".
        Assert.Equal("second", Eval("=VlookupByConditions(B2:E4,4,2,\"=\",G1,3,\">\",60)"));
        Assert.Equal("third", Eval("=VlookupByConditions(B2:E4,4,1,\">=\",3)"));
        // When no row meets the condition, the result is empty text.
        Assert.Equal("", Eval("=VlookupByConditions(B2:E4,4,2,\"=\",\"Paris\")"));
        // A condition column that is not a number yields a message naming the argument and its
        // value.
        Assert.Equal("condition_col_idx1's value is not valid. x", Eval("=VlookupByConditions(B2:E4,4,\"x\",\"=\",1)"));
    }

    [Fact]
    public void ContainsMatchesValueAndType()
    {
        Set("A1:B2", new object[,] { { 1, "x" }, { "y", 2 } });
        Assert.Equal(true, Eval("=Contains(A1:B2,\"y\")"));
        // The text "1" does not match the number 1 in A1, because the type is compared as well as
        // the value.
        Assert.Equal(false, Eval("=Contains(A1:B2,\"1\")"));
        // A direct call needs an ExcelReference, and the cell's 1 is held as the double 1.0.
        Assert.True(EnhancedFunctions.Contains(_functionsRange("A1:B2"), 1.0));
        Assert.False(EnhancedFunctions.Contains("A1:B2", "x"));
        Set("C1", "y");
        Assert.Equal(true, Eval("=Contains(A1:B2,C1)"));
        Assert.Equal(true, Eval("=Contains(B2,2)"));
        Assert.Equal(true, Eval("=Contains(B1,\"x\")"));
    }

    private ExcelReference _functionsRange(string address)
    {
        var r = _ws.Range[address];
        // The last row and column are start + count - 2 in 0-based terms: A1:B2 gives rows 0..1
        // and columns 0..1.
        return new ExcelReference(r.Row - 1, r.Row + r.Rows.Count - 2, r.Column - 1, r.Column + r.Columns.Count - 2, ExcelReference.SheetIdOf(_ws));
    }

    [Fact]
    public void UsedRangeCheckReportsTheIntersectionWithTheUsedRange()
    {
        Set("A1:B2", new object[,] { { 1, 2 }, { 3, 4 } });
        Assert.Equal("UsedRange on sheet was $A$1:$B$2. Input range was $A$1. Intersection was $A$1 and returned the value 1", Eval("=UsedRangeCheck(A1)"));
        // A1:C3 meets the used range A1:B2 in a 2 x 2 block.
        Assert.EndsWith("returned an array of size 2 x 2", (string)Eval("=UsedRangeCheck(A1:C3)"));
        Assert.EndsWith("Intersection was empty.", (string)Eval("=UsedRangeCheck(D9)"));
        Assert.Equal("!!! Not a sheet reference", EnhancedFunctions.UsedRangeCheck("A1"));
        Set("C3", 5);
        // Setting C3 widens the used range to A1:C3, so B3 lies inside it but is empty, and the
        // value part of the message is empty.
        Assert.EndsWith("Intersection was $B$3 and returned the value ", (string)Eval("=UsedRangeCheck(B3)"));
    }

    [Fact]
    public void IsConditionMatchComparesNumbersTextLikeAndIn()
    {
        Set("A1", 10);
        Set("A2", "apple");
        Assert.Equal(true, Eval("=IsConditionMatch(A1,\">\",9)"));
        Assert.Equal(false, Eval("=IsConditionMatch(A1,\"<\",9)"));
        Assert.Equal(true, Eval("=IsConditionMatch(A2,\"like\",\"%pp%\")"));
        Assert.Equal(true, Eval("=IsConditionMatch(A2,\"IN\",\"pear;apple\")"));
        // The comma-and-space list gives no match, unlike the ";" list above.
        Assert.Equal(false, Eval("=IsConditionMatch(A2,\"IN\",\"pear, apple\")"));
        Assert.Equal(true, Eval("=IsConditionMatch(A2,\"!=\",\"pear\")"));
        // Text is ordered as the value against the condition.
        Assert.Equal(true, Eval("=IsConditionMatch(A2,\">\",\"ant\")"));
        Assert.Equal(true, Eval("=IsConditionMatch(A2,\"<\",\"banana\")"));
        Assert.Equal(true, Eval("=IsConditionMatch(A2,\">=\",\"ant\")"));
        Assert.Equal(true, Eval("=IsConditionMatch(A2,\"<=\",\"banana\")"));
        // An empty condition cell is compared as text; a list of cells is an IN list.
        Assert.Equal(false, Eval("=IsConditionMatch(A2,\"=\",B9)"));
        Set("C1:C2", new object[,] { { "pear" }, { "apple" } });
        Assert.Equal(true, Eval("=IsConditionMatch(A2,\"IN\",C1:C2)"));
        // Numeric text is compared as a number, so "10.0" is not unequal to 10.0.
        Assert.False(EnhancedUtils.IsConditionMatch("10.0", "<>", 10.0));
        // VlookupByConditions passes plain values rather than references.
        Assert.True(EnhancedUtils.IsConditionMatch(10.0, "==", 10));
        Assert.True(EnhancedUtils.IsConditionMatch("10", ">=", 5.0));
        // LIKE on two numbers and an unknown operator both give false.
        Assert.False(EnhancedUtils.IsConditionMatch(1.0, "LIKE", 1.0));
        Assert.False(EnhancedUtils.IsConditionMatch(1.0, "between", 1.0));
        // Two references to the same empty cell compare as equal.
        Assert.True(EnhancedUtils.IsConditionMatch(Ref(1, 1), "=", Ref(1, 1)));
    }

    [Fact]
    public void IsStringLikeAnchorsTheWholeText()
    {
        Assert.Equal(true, Eval("=IsStringLike(\"123456\",\"%345%\")"));
        Assert.Equal(false, Eval("=IsStringLike(\"123456\",\"345\")"));
        // "_" stands for exactly one character and "." is literal, so "x3545" fails where "x3.45"
        // matches.
        Assert.True("x3.45".IsStringLike("%3.4_"));
        Assert.False("x3545".IsStringLike("%3.4_"));
    }
}
