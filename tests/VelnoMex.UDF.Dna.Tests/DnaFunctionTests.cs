/*
 * Loads the Excel-DNA add-in once into a shared ApplicationClass, then checks each FF.* worksheet
 * function by writing a formula into H1 and reading its Value2. Each test gets a fresh workbook
 * from NewSheet, but all tests share the static app and so share one loaded add-in. The AI test
 * also changes static service URLs and sign-in state, and it restores the signed-out state at the
 * end.
 */
using System;
using System.IO;
using ExcelDna.Integration;
using Microsoft.Office.Interop.Excel;
using Xunit;

/// <summary>The Excel-DNA add-in's FF.* functions, loaded from its .dna file and evaluated in cells of the Excel stand-in.</summary>
public class DnaFunctionTests
{
    /// <summary>
    /// A static initializer runs Load once before the class is first used, so every test shares
    /// this one application.
    /// </summary>
    static readonly ApplicationClass app = Load();

    static ApplicationClass Load()
    {
        // The sign-in is kept under the user's settings folder: this run gets a folder of its own.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "vmx-udf-" + Guid.NewGuid().ToString("N")));
        var a = new ApplicationClass();
        // The .dna file is looked up next to the test assembly, so it has to be copied to the
        // build output.
        XllLoader.Load(a, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VelnoMex.UDF.Dna.dna"));
        return a;
    }

    static Worksheet NewSheet()
    {
        return (Worksheet)app.Workbooks.Add().Worksheets[1];
    }

    static object Eval(Worksheet ws, string formula)
    {
        Range c = ws.Range["H1"];
        c.Formula = formula;
        return c.Value2;
    }

    [Fact]
    public void Lookup_NthMatch()
    {
        var ws = NewSheet();
        ws.Range["A1:B4"].Value2 = new object[,] { { "a", 1 }, { "b", 2 }, { "a", 3 }, { "c", 4 } };
        // The last argument 2 picks the second row whose key is "a" (row 3), and column 2 of that
        // row holds 3; the second call passes the key as an array constant.
        Assert.Equal(3.0, Eval(ws, "=FF.MLookup(\"a\",A1:B4,2,2)"));
        Assert.Equal(3.0, Eval(ws, "=FF.MLookup({\"a\"},A1:B4,2,2)"));
    }

    [Fact]
    public void Math_BaseAndBankersRounding()
    {
        var ws = NewSheet();
        // FF in base 16 is 15*16+15 = 255, which is 11111111 in base 2.
        Assert.Equal("11111111", Eval(ws, "=FF.Base(\"FF\",16,2)"));
        // A custom symbol X for the digit 18 (I): 1I in base 20 is 1*20+18.
        Assert.Equal("38", Eval(ws, "=FF.Base(\"1I\",20,10,0,\"X\",\"O\")"));
        // 2.5 lies exactly on the midpoint, so it goes to the even neighbour 2 rather than 3.
        Assert.Equal(2.0, Eval(ws, "=FF.RoundBank(2.5,0)"));
        // A remainder far under the midpoint rounds down; a multiple of 100 stays as it is.
        Assert.Equal(2.0, Eval(ws, "=FF.RoundBank(2.0000007,0)"));
        // A digit count of -2 rounds to hundreds.
        Assert.Equal(1200.0, Eval(ws, "=FF.RoundBank(1200,-2)"));
    }

    [Fact]
    public void Colour_BackgroundOfCell()
    {
        var ws = NewSheet();
        ws.Range["A1"].Interior.Color = 255;
        Assert.Equal(255.0, Convert.ToDouble(Eval(ws, "=FF.BgColor(A1)")));
    }

    [Fact]
    public void CellInfo_FormulaAndComment()
    {
        var ws = NewSheet();
        ws.Range["C1"].Formula = "=1+1";
        ws.Range["C1"].AddComment("note");
        Assert.Equal("=1+1", Eval(ws, "=FF.Formula(C1)"));
        Assert.Equal("note", Eval(ws, "=FF.Comment(C1)"));
    }

    [Fact]
    public void Chinese_MoneyBothWaysLunarDateCodesStrokes()
    {
        var ws = NewSheet();
        Assert.Equal("壹拾贰元伍角", Eval(ws, "=FF.ZhMoney(12.5)"));
        Assert.Equal(12.5, Convert.ToDouble(Eval(ws, "=FF.ZhMoneyToNum(\"壹拾贰元伍角\")")));
        Assert.Equal("甲辰年正月初一", Eval(ws, "=FF.ZhLunarDate(\"2024-02-10\")"));
        Assert.Equal("zg", Eval(ws, "=FF.ZhPinYin(\"中国\",TRUE)"));
        Assert.Equal("中 5448 国 2590 ", Eval(ws, "=FF.ZhCode(\"中国\")"));
        Assert.Equal(12.0, Convert.ToDouble(Eval(ws, "=FF.ZhBiHua(\"中国\")")));
    }

    [Fact]
    public void Text_SplitJoinCutDeleteInsertMatchRegex()
    {
        var ws = NewSheet();
        ws.Range["A1:B3"].Value2 = new object[,] { { "x", "apple" }, { null, "banana" }, { "y", "cherry" } };
        ws.Range["C1"].Value2 = "a-b,c";
        // Splitting "a-b,c" on both "-" and "," gives a, b and c, and index -1 takes the last
        // part, c.
        Assert.Equal("c", Eval(ws, "=FF.TextSplit(C1,-1,\"-\",\",\")"));
        // The empty A2 adds no extra separator, so only x and y are joined.
        Assert.Equal("x,y", Eval(ws, "=FF.TextJoin(A1:A3,\",\",TRUE,TRUE,FALSE,TRUE)"));
        Assert.Equal("[b]", Eval(ws, "=FF.TextCut(\"a[b]c\",1,\"[\",1,\"]\")"));
        // Positions 2 to 4 of "abcdef" are b, c and d, so deleting them leaves "aef".
        Assert.Equal("aef", Eval(ws, "=FF.TextDel(\"abcdef\",2,\"\",4,\"\")"));
        // Negative positions count from the end: -3 to -1 cover d, e and f, leaving "abc".
        Assert.Equal("abc", Eval(ws, "=FF.TextDel(\"abcdef\",-3,\"\",-1,\"\")"));
        Assert.Equal("ab-c", Eval(ws, "=FF.TextInsert(\"abc\",1,\"b\",\"-\")"));
        Assert.Equal("apple", Eval(ws, "=FF.TextMatch(\"appel\",B1:B3)"));
        // The C# escape yields \d+ in the formula, and both matches, 1 and 22, are joined with
        // "|".
        Assert.Equal("1|22", Eval(ws, "=FF.Regexp(\"a1b22\",\"\\d+\",3,\"\",0,\"|\")"));
    }

    [Fact]
    public void Evaluate_Expression()
    {
        // Operator precedence gives 1 + 2*3 = 7.
        Assert.Equal(7.0, Convert.ToDouble(Eval(NewSheet(), "=FF.EvaluateExp(\"1+2*3\")")));
        // The cells named are read on the formula's own sheet, while another book is active.
        var ws = NewSheet();
        ws.Range["A1"].Value2 = 3;
        NewSheet().Range["A1"].Value2 = 9;
        // $A$1 is replaced with 3 from the formula's sheet rather than the 9 on the newer sheet,
        // and the result is the substituted text, which is not evaluated.
        Assert.Equal("3+2", Eval(ws, "=FF.EvaluateRange(\"$A$1+2\")"));
    }

    [Fact]
    public void Calculate_RandomSamplingOfTheFilledCells()
    {
        var ws = NewSheet();
        ws.Range["A1:A3"].Value2 = new object[,] { { "x" }, { null }, { "y" } };
        // A sample size of 5 exceeds the two filled cells, so both come back and the blank A2 is
        // left out.
        Assert.Equal("x,y", Eval(ws, "=FF.RandomSampling(A1:A3,5,FALSE)"));
    }

    [Fact]
    public void Files_CombineAndExists()
    {
        var ws = NewSheet();
        // The trailing separator is trimmed so that PathCombine's result can match Path.Combine
        // exactly.
        string dir = Path.GetTempPath().TrimEnd('/', '\\');
        string file = Path.Combine(dir, "udf_dna_test.txt");
        File.WriteAllText(file, "x");
        Assert.Equal(file, Eval(ws, $"=FF.PathCombine(\"{dir}\",\"udf_dna_test.txt\")"));
        Assert.Equal(true, Eval(ws, $"=FF.FileExists(\"{file}\")"));
    }

    [Fact]
    public void Barcode_PictureOverOutputCell()
    {
        var ws = NewSheet();
        ws.Range["A1"].Value2 = "hello";
        Assert.Equal("OK", Eval(ws, "=FF.QRCodeZXing(A1,E1,0,100,100)"));
        // The cell returns "OK" and one picture shape is added to the new sheet.
        Assert.Equal(1, ws.Shapes.Count);
    }

    [Fact]
    public void AI_AsksTheV3ServiceOnlyWhenSignedIn()
    {
        var ws = NewSheet();
        NewMem.LoginHelper.Logout();
        // While signed out, the function returns this error text instead of reaching any service.
        Assert.Equal("出错了: 未登录", Eval(ws, "=FF.AITranslate(\"hello\",\"English\")"));
        using (var vendor = new AIVendors.VendorServer(FreePort()))
        using (var v3 = new WebApiV3.V3Server(FreePort()))
        {
            // Both URLs are static and keep pointing at these servers after the using block
            // disposes them.
            WebApi.AIComponent.VendorUrls.DashScope = vendor.BaseUrl;
            VelnoMex.UDF.Subform.HttpClientHelper.BaseUrl = v3.BaseUrl;
            NewMem.LoginHelper.Login("tester", "pw");
            // The vendor stand-in answers a translation with the text it was given.
            Assert.Equal("hello", Eval(ws, "=FF.AITranslate(\"hello\",\"English\")"));
            NewMem.LoginHelper.Logout();
        }
    }

    static int FreePort()
    {
        // Port 0 lets the system pick a free loopback port; the listener is stopped so the server
        // can bind that number.
        var l = new System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0);
        l.Start();
        int port = ((System.Net.IPEndPoint)l.LocalEndpoint).Port;
        l.Stop();
        return port;
    }
}
