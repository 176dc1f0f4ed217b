' The formula guides: each is Parameter_Extract_Form with its own formula (Excel's own or one of
' 004's worksheet functions) and parameters; OK writes the formula into the target cell.

Public Class Form_LogicIsNumber : Inherits Parameter_Extract_Form
    ''' <summary>
    ''' The base constructor builds the form from the title, the formula and the parameters in
    ''' order; P makes a range parameter written as an address, V a value written as typed.
    ''' </summary>
    Public Sub New()
        MyBase.New("是否数字", "=ISNUMBER({单元格})", P("单元格", "", ""))
    End Sub
End Class
Public Class Form_Logic_ContainString : Inherits Parameter_Extract_Form
    Public Sub New()
        ' FIND returns a position or an error, and ISNUMBER turns that into TRUE or FALSE; the
        ' search text is a value, so it must be typed with its quotes.
        MyBase.New("是否包含", "=ISNUMBER(FIND({查找文本},{单元格}))", V("查找文本", "带引号", ""), P("单元格", "", ""))
    End Sub
End Class
Public Class Form_Logic_Odd : Inherits Parameter_Extract_Form
    Public Sub New()
        ' In a VB string each "" stands for one quote, so with 数值 as A1 the cell receives
        ' =IF(ISODD(A1),"奇数","偶数").
        MyBase.New("奇偶判断", "=IF(ISODD({数值}),""奇数"",""偶数"")", P("数值", "", ""))
    End Sub
End Class
Public Class Form_LogicEqual : Inherits Parameter_Extract_Form
    Public Sub New()
        ' EXACT also compares case, so "Abc" and "abc" give FALSE.
        MyBase.New("是否相同", "=EXACT({文本1},{文本2})", P("文本1", "", ""), P("文本2", "", ""))
    End Sub
End Class
Public Class Form_LogicNumber : Inherits Parameter_Extract_Form
    Public Sub New()
        ' {数值} appears twice and both are replaced; with the defaults 0 and 100, a value of 100
        ' gives TRUE because both bounds are inclusive.
        MyBase.New("数值范围判断", "=AND({数值}>={下限},{数值}<={上限})", P("数值", "", ""), V("下限", "", "0"), V("上限", "", "100"))
    End Sub
End Class
Public Class Form_Logic_Same : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The range is absolute in rows and columns, e.g. $A$1:$A$20, so the formula can be filled
        ' down while the cell reference moves; a count above 1 marks a value found more than once.
        MyBase.New("是否重复", "=IF(COUNTIF({区域},{单元格})>1,""重复"","""")", P("区域", "", "", True, True), P("单元格", "", ""))
    End Sub
End Class
Public Class Form_Logic_NullCell : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("是否空单元格", "=ISBLANK({单元格})", P("单元格", "", ""))
    End Sub
End Class
Public Class Form_Logic_IfError : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The default """""" is the VB literal for two quotes, so an error is replaced by empty
        ' text.
        MyBase.New("错误值替换", "=IFERROR({公式或值},{替换值})", P("公式或值", "", ""), V("替换值", "", """"""))
    End Sub
End Class
Public Class Form_FileExists : Inherits Parameter_Extract_Form
    Public Sub New()
        ' Names a worksheet function that is not one of Excel's own; the guide only supplies its
        ' argument.
        MyBase.New("文件是否存在", "=FileExists({路径})", P("路径", "", ""))
    End Sub
End Class
Public Class CountGrade_Form : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The tests run from the top, so the higher line is checked first: with the defaults 90
        ' and 60, a score of 95 gives 优秀, 75 gives 及格 and 50 gives 不及格.
        MyBase.New("等级评定", "=IF({分数}>={优秀线},""优秀"",IF({分数}>={及格线},""及格"",""不及格""))", P("分数", "", ""), V("优秀线", "", "90"), V("及格线", "", "60"))
    End Sub
End Class
Public Class Form_Text_Substring : Inherits Parameter_Extract_Form
    Public Sub New()
        ' MID counts from 1, so the defaults 1 and 1 return the first character.
        MyBase.New("截取文本", "=MID({文本},{开始位置},{长度})", P("文本", "", ""), V("开始位置", "", "1"), V("长度", "", "1"))
    End Sub
End Class
Public Class Form_TextDelString : Inherits Parameter_Extract_Form
    Public Sub New()
        ' Substituting with "" removes every occurrence; the text to delete is a value and needs
        ' its quotes.
        MyBase.New("删除文本", "=SUBSTITUTE({文本},{删除内容},"""")", P("文本", "", ""), V("删除内容", "带引号", ""))
    End Sub
End Class
Public Class Form_TextInsert : Inherits Parameter_Extract_Form
    Public Sub New()
        ' A length of 0 makes REPLACE insert rather than overwrite: REPLACE("abc",2,0,"X") gives
        ' "aXbc".
        MyBase.New("插入文本", "=REPLACE({文本},{位置},0,{插入内容})", P("文本", "", ""), V("位置", "", "1"), V("插入内容", "带引号", ""))
    End Sub
End Class
Public Class Form_Text_Trim : Inherits Parameter_Extract_Form
    Public Sub New()
        ' TRIM removes leading and trailing spaces and reduces inner runs of spaces to one.
        MyBase.New("清除空格", "=TRIM({文本})", P("文本", "", ""))
    End Sub
End Class
Public Class Form_Sum_Com : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The separator defaults to empty text, so the two texts are joined directly unless a
        ' quoted separator is typed.
        MyBase.New("合并文本", "=CONCATENATE({文本1},{分隔符},{文本2})", P("文本1", "", ""), V("分隔符", "", """"""), P("文本2", "", ""))
    End Sub
End Class
Public Class Form_TextSplit : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The default separator is "," with its quotes, because the value is written into the
        ' formula as typed.
        MyBase.New("拆分文本", "=TextSplit({文本},{序号},{分隔符})", P("文本", "", ""), V("序号", "", "1"), V("分隔符", "", ""","""))
    End Sub
End Class
Public Class Form_TextMatchRate : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("文本相似度", "=TextMatchRate({文本1},{文本2})", P("文本1", "", ""), P("文本2", "", ""))
    End Sub
End Class
Public Class Form_TextMatch : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The range is absolute, so the list stays fixed when the formula is copied.
        MyBase.New("模糊匹配", "=TextMatch({文本},{区域})", P("文本", "", ""), P("区域", "", "", True, True))
    End Sub
End Class
Public Class Form_TextCommon : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("相同前缀", "=TextCommon({文本1},{文本2})", P("文本1", "", ""), P("文本2", "", ""))
    End Sub
End Class
Public Class Form_pinyin : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("汉字转拼音", "=PinYin({文本})", P("文本", "", ""))
    End Sub
End Class
Public Class Form_ZhCode : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("区位码", "=ZhCode({文本})", P("文本", "", ""))
    End Sub
End Class
Public Class Form_EvaluateRange : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("计算文本算式(引用)", "=EvaluateRange({算式})", P("算式", "", ""))
    End Sub
End Class
Public Class Form_EvaluateExp : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("计算文本算式", "=EvaluateExp({算式})", P("算式", "", ""))
    End Sub
End Class
Public Class Form_TextCutMid : Inherits Parameter_Extract_Form
    Public Sub New()
        ' 开始文本 and 结束文本 are marked as needing quotes; both indexes default to 1.
        MyBase.New("截取中间文本", "=CutMid({文本},{开始序号},{开始文本},{结束序号},{结束文本})", P("文本", "", ""), V("开始序号", "", "1"), V("开始文本", "带引号", ""), V("结束序号", "", "1"), V("结束文本", "带引号", ""))
    End Sub
End Class
Public Class Form_AutoFill : Inherits Parameter_Extract_Form
    Public Sub New()
        ' An empty cell takes the other cell's value; otherwise the cell's own value is kept.
        MyBase.New("向下填充", "=IF({单元格}="""",{上一单元格},{单元格})", P("单元格", "", ""), P("上一单元格", "", ""))
    End Sub
End Class
Public Class Form_Text_Regex : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The remark lists the operation codes; the default 3 is written into the formula as a
        ' number.
        MyBase.New("正则表达式", "=RegexRlt({文本},{表达式},{操作})", P("文本", "", ""), V("表达式", "带引号", ""), V("操作", "1替换为空 2判断 3提取 4捕获组", "3"))
    End Sub
End Class
Public Class Form_ColsIndex : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("列号", "=COLUMN({单元格})", P("单元格", "", ""))
    End Sub
End Class
Public Class Form_FillNum : Inherits Parameter_Extract_Form
    Public Sub New()
        ' With the start cell $A$2, a formula in row 5 gives 5-2+1 = 4; the start is absolute, so
        ' filling down counts 1, 2, 3 from that row.
        MyBase.New("序号填充", "=ROW()-ROW({起始单元格})+1", P("起始单元格", "", "", True, True))
    End Sub
End Class
Public Class Form_Text_ZXing : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The remark gives 0 to 7 as the range for 类型; the default is 0.
        MyBase.New("生成条码", "=QRCodeZXing({内容},{输出单元格},{类型})", P("内容", "", ""), P("输出单元格", "", ""), V("类型", "0-7", "0"))
    End Sub
End Class
Public Class Form_Find_RepeatOneCol : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("统计重复次数", "=COUNTIF({区域},{单元格})", P("区域", "", "", True, True), P("单元格", "", ""))
    End Sub
End Class
Public Class Form_MLookup : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The remark says -1 returns all results; the defaults take the first match from column 2.
        MyBase.New("多结果查找", "=MLookup({查找值},{区域},{列序号},{第几个})", P("查找值", "", ""), P("区域", "", "", True, True), V("列序号", "", "2"), V("第几个", "-1为全部", "1"))
    End Sub
End Class
Public Class Form_Find1 : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The last argument 0 is fixed, so VLOOKUP finds only exact matches and gives #N/A when
        ' there is none.
        MyBase.New("查找(VLOOKUP)", "=VLOOKUP({查找值},{区域},{列序号},0)", P("查找值", "", ""), P("区域", "", "", True, True), V("列序号", "", "2"))
    End Sub
End Class
Public Class Form_Find2 : Inherits Parameter_Extract_Form
    Public Sub New()
        ' INDEX with MATCH lets the result column lie left of the lookup column, which VLOOKUP
        ' cannot do; MATCH's 0 demands an exact match.
        MyBase.New("反向查找", "=INDEX({结果列},MATCH({查找值},{查找列},0))", P("结果列", "", "", True, True), P("查找值", "", ""), P("查找列", "", "", True, True))
    End Sub
End Class
Public Class Form_Find3 : Inherits Parameter_Extract_Form
    Public Sub New()
        ' SUMIFS adds the rows meeting both conditions, so it acts as a lookup only for numbers:
        ' one matching row gives its value, none gives 0, several give their total.
        MyBase.New("双条件查找", "=SUMIFS({结果列},{条件列1},{条件1},{条件列2},{条件2})", P("结果列", "", "", True, True), P("条件列1", "", "", True, True), P("条件1", "", ""), P("条件列2", "", "", True, True), P("条件2", "", ""))
    End Sub
End Class
Public Class Form_Math_SumIf : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The condition is a value, so criteria such as ">60" must be typed with quotes; both
        ' ranges are relative and shift when the formula is copied.
        MyBase.New("条件求和", "=SUMIF({条件区域},{条件},{求和区域})", P("条件区域", "", ""), V("条件", "带引号", ""), P("求和区域", "", ""))
    End Sub
End Class
Public Class Form_Math_AverageIf : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("条件平均", "=AVERAGEIF({条件区域},{条件},{平均区域})", P("条件区域", "", ""), V("条件", "带引号", ""), P("平均区域", "", ""))
    End Sub
End Class
Public Class Form_Math_CountIf : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("条件计数", "=COUNTIF({区域},{条件})", P("区域", "", ""), V("条件", "带引号", ""))
    End Sub
End Class
Public Class Form_Math_RMB : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("人民币大写", "=ZhMoney({数值})", P("数值", "", ""))
    End Sub
End Class
Public Class Form_Math_RMB2 : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("大写转数字", "=ZhMoneyToNum({文本})", P("文本", "", ""))
    End Sub
End Class
Public Class Form_Math_Sum : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("求和", "=SUM({区域})", P("区域", "", ""))
    End Sub
End Class
Public Class Form_Math_Average : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("平均值", "=AVERAGE({区域})", P("区域", "", ""))
    End Sub
End Class
Public Class Form_Math_Count : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("计数", "=COUNT({区域})", P("区域", "", ""))
    End Sub
End Class
Public Class Form_Math_Large : Inherits Parameter_Extract_Form
    Public Sub New()
        ' N counts from 1, so the default gives the largest value; an N above the count of numbers
        ' gives #NUM!.
        MyBase.New("第N大值", "=LARGE({区域},{N})", P("区域", "", ""), V("N", "", "1"))
    End Sub
End Class
Public Class Form_Math_Small : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("第N小值", "=SMALL({区域},{N})", P("区域", "", ""), V("N", "", "1"))
    End Sub
End Class
Public Class Form_Math_Rank : Inherits Parameter_Extract_Form
    Public Sub New()
        ' RANK without a third argument ranks in descending order, so the largest value gets 1.
        MyBase.New("排名", "=RANK({数值},{区域})", P("数值", "", ""), P("区域", "", "", True, True))
    End Sub
End Class
Public Class Form_Math_Round : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("四舍五入", "=ROUND({数值},{小数位数})", P("数值", "", ""), V("小数位数", "", "2"))
    End Sub
End Class
Public Class Form_Math_Int : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("取整", "=INT({数值})", P("数值", "", ""))
    End Sub
End Class
Public Class Form_Math_Decimal : Inherits Parameter_Extract_Form
    Public Sub New()
        ' INT rounds down, so 3.7 gives 0.7 but -3.7 gives -3.7-(-4) = 0.3.
        MyBase.New("取小数", "={数值}-INT({数值})", P("数值", "", ""))
    End Sub
End Class
Public Class Form_Math_Abs : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("绝对值", "=ABS({数值})", P("数值", "", ""))
    End Sub
End Class
Public Class Form_Math_Mod : Inherits Parameter_Extract_Form
    Public Sub New()
        ' With the default divisor 2, the result is 0 for even and 1 for odd whole numbers.
        MyBase.New("求余数", "=MOD({被除数},{除数})", P("被除数", "", ""), V("除数", "", "2"))
    End Sub
End Class
Public Class Form_Math_Rand : Inherits Parameter_Extract_Form
    Public Sub New()
        ' Both bounds are inclusive, and the value changes on every recalculation.
        MyBase.New("随机数", "=RANDBETWEEN({最小值},{最大值})", V("最小值", "", "1"), V("最大值", "", "100"))
    End Sub
End Class
Public Class Form_BgColorSum : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("按背景色求和", "=BgColorSum({样本},{区域})", P("样本", "", ""), P("区域", "", ""))
    End Sub
End Class
Public Class Form_BgColorCount : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("按背景色计数", "=BgColorCount({样本},{区域})", P("样本", "", ""), P("区域", "", ""))
    End Sub
End Class
Public Class Form_FgColorSum : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("按字体色求和", "=FgColorSum({样本},{区域})", P("样本", "", ""), P("区域", "", ""))
    End Sub
End Class
Public Class Form_FgColorCount : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("按字体色计数", "=FgColorCount({样本},{区域})", P("样本", "", ""), P("区域", "", ""))
    End Sub
End Class
Public Class Form_Math_Round2 : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("银行家舍入", "=RoundEx({数值},{小数位数})", P("数值", "", ""), V("小数位数", "", "2"))
    End Sub
End Class
Public Class Form_MergeSum : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("合并单元格求和", "=MergeSum({数值区域},{合并区域})", P("数值区域", "", ""), P("合并区域", "", ""))
    End Sub
End Class
Public Class Form_MergeCellsCount : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("合并单元格计数", "=MergeCellsCount({区域})", P("区域", "", ""))
    End Sub
End Class
Public Class Form_Perspective : Inherits Parameter_Extract_Form
    Public Sub New()
        ' Same as the conditional sum, but both columns are absolute, so the formula can be filled
        ' down beside a list of categories.
        MyBase.New("分类汇总", "=SUMIF({分类列},{分类},{数值列})", P("分类列", "", "", True, True), P("分类", "", ""), P("数值列", "", "", True, True))
    End Sub
End Class
Public Class Form_NumScope : Inherits Parameter_Extract_Form
    Public Sub New()
        ' Each segment is one quoted text "lower,upper,name", as the remark shows; the defaults
        ' cover 0 to 59 and 60 to 100.
        MyBase.New("数值分段", "=NumSection({数值},{分段1},{分段2})", P("数值", "", ""), V("分段1", """下限,上限,名称""", """0,59,不及格"""), V("分段2", "", """60,100,及格"""))
    End Sub
End Class
Public Class Form_SumNRow : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("隔行求和", "=SumNRow({区域},{起始},{间隔})", P("区域", "", ""), V("起始", "", "1"), V("间隔", "", "2"))
    End Sub
End Class
Public Class Form_SumNCol : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("隔列求和", "=SumNCol({区域},{起始},{间隔})", P("区域", "", ""), V("起始", "", "1"), V("间隔", "", "2"))
    End Sub
End Class
Public Class Form_Math_RandomSampling : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("随机抽样", "=RandomSampling({区域},{数量})", P("区域", "", ""), V("数量", "", "1"))
    End Sub
End Class
Public Class Form_Date_Now : Inherits Parameter_Extract_Form
    Public Sub New()
        ' No parameters are passed, so the form shows only the formula and the target cell.
        MyBase.New("当前时间", "=NOW()")
    End Sub
End Class
Public Class Form_Date_Today : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("当前日期", "=TODAY()")
    End Sub
End Class
Public Class Form_Date_TextToTime : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("文本转日期", "=DATEVALUE({文本})", P("文本", "", ""))
    End Sub
End Class
Public Class Form_Date_TimeToFixed : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The format is a quoted value; "yyyy-mm-dd" turns a date into text of a four-digit year,
        ' month and day joined by hyphens.
        MyBase.New("日期格式化", "=TEXT({日期},{格式})", P("日期", "", ""), V("格式", "", """yyyy-mm-dd"""))
    End Sub
End Class
Public Class Form_ZhLunarDate : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("农历日期", "=ZhLunarDate({日期})", P("日期", "", ""))
    End Sub
End Class
Public Class Form_Date_GetPart : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("提取年份", "=YEAR({日期})", P("日期", "", ""))
    End Sub
End Class
Public Class Form_DateTimeCount : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The unit is quoted text, "D" for days by default; a start date after the end date makes
        ' DATEDIF return #NUM!.
        MyBase.New("日期间隔", "=DATEDIF({开始日期},{结束日期},{单位})", P("开始日期", "", ""), P("结束日期", "", ""), V("单位", "Y/M/D", """D"""))
    End Sub
End Class
Public Class Form_Date_AddDec : Inherits Parameter_Extract_Form
    Public Sub New()
        ' A negative month count moves backwards; EDATE returns a serial number, so the cell may
        ' need a date format.
        MyBase.New("日期加减月", "=EDATE({日期},{月数})", P("日期", "", ""), V("月数", "", "1"))
    End Sub
End Class
Public Class Form_DateScope : Inherits Parameter_Extract_Form
    Public Sub New()
        ' Both bounds are inclusive, and all three are given as cell references rather than typed
        ' dates.
        MyBase.New("日期是否在范围内", "=AND({日期}>={开始日期},{日期}<={结束日期})", P("日期", "", ""), P("开始日期", "", ""), P("结束日期", "", ""))
    End Sub
End Class
Public Class Form_GetComment : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("提取批注", "=GetComment({单元格})", P("单元格", "", ""))
    End Sub
End Class
Public Class Form_GetBgColor : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("提取背景色", "=BgColor({单元格})", P("单元格", "", ""))
    End Sub
End Class
Public Class Form_GetFgColor : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("提取字体色", "=FgColor({单元格})", P("单元格", "", ""))
    End Sub
End Class
Public Class Form_GetSheetName : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The only parameter is a value, so no cell is needed besides the target.
        MyBase.New("提取工作表名", "=GetSheetName({序号})", V("序号", "", "1"))
    End Sub
End Class
Public Class Form_GetFormula : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("提取公式", "=GetFormula({单元格})", P("单元格", "", ""))
    End Sub
End Class
Public Class Form_TextGetExp : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("提取算式", "=TextGetExp({文本})", P("文本", "", ""))
    End Sub
End Class
Public Class Form_TextGetNum : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("提取数字", "=TextGetNum({文本})", P("文本", "", ""))
    End Sub
End Class
Public Class Form_Unique : Inherits Parameter_Extract_Form
    Public Sub New()
        MyBase.New("提取唯一值", "=GetUnique({区域})", P("区域", "", ""))
    End Sub
End Class
Public Class Form_Text_Upper : Inherits Parameter_Extract_Form
    Public Sub New()
        ' The parameterless base constructor has already built the empty form; ShowTab(0) fills it
        ' with the UPPER variant.
        ShowTab(0)
    End Sub
    Public Sub ShowTab(i As Integer)
        ' Index 0 gives UPPER, 1 LOWER and 2 PROPER; any other index throws
        ' IndexOutOfRangeException.
        Dim f = {"=UPPER({文本})", "=LOWER({文本})", "=PROPER({文本})"}(i)
        ' Passing Nothing as the cell keeps the target already typed, so changing tabs keeps it.
        ShowParameter(Nothing, New InputFormula With {.showName = "大小写转换", .formula = f, .ParameterList = New List(Of Parameter_info) From {P("文本")}})
    End Sub
End Class
Public Class Form_Text_Replace : Inherits Parameter_Extract_Form
    Public Sub New()
        ShowTab(0)
    End Sub
    Public Sub ShowTab(i As Integer)
        ' Tab 0 substitutes by content; every other value replaces by position.
        If i = 0 Then
            ShowParameter(Nothing, New InputFormula With {.showName = "替换文本", .formula = "=SUBSTITUTE({文本},{旧文本},{新文本})", .ParameterList = New List(Of Parameter_info) From {P("文本"), V("旧文本", "带引号"), V("新文本", "带引号")}})
        Else
            ' Position and length default to 1, so only the first character is replaced.
            ShowParameter(Nothing, New InputFormula With {.showName = "按位置替换", .formula = "=REPLACE({文本},{位置},{长度},{新文本})", .ParameterList = New List(Of Parameter_info) From {P("文本"), V("位置", "", "1"), V("长度", "", "1"), V("新文本", "带引号")}})
        End If
    End Sub
End Class
