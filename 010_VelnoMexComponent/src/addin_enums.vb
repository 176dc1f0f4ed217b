''' <summary>
''' Declares option enums for language, address styles, speed modes, sheet and workbook scope,
''' backups and range checks. Several give one value more than one name, so Enum.ToString on such a
''' value may return any of its names.
''' </summary>
Public Enum LanguageType
    none = 0
    zh_cn = 1
    en = 2
End Enum

Public Enum RangeAddressStyle
    Range
    WsRange
    WbWsRange
    Default_Address
    R1C1
    AbsoluteRowAndColumn
    Normal
    XY
    ModuleCA
    WorkbookNameRange
    DollarSign_In_Row_And_Col
    Absolute
    A1
    TwoTextbox
    A1_Row_Column
    Both
    ''' <summary>
    ''' 相对地址（与 Range 相同，如 A1:B2）
    ''' </summary>
    Relative = Range
End Enum

Public Enum WriteRngFmt
    None
    Before
    After
End Enum

Public Enum AppFastType
    None
    Normal
    All
    Fast
    NoEvent
    Multi
    Selection
    [On]
    Media
    HugeData
    Formula
    ExcelApp
    Calculate
    单区域遍历快 = Fast
End Enum

Public Enum WsSelectType
    ''' <summary>
    ''' Numbering starts at 1, so a default of 0 matches no named member; WbSelectType follows the
    ''' same rule.
    ''' </summary>
    TargetWs = 1
    CurWs = 2
    AllWs = 3
End Enum

Public Enum WbSelectType
    TargetWb = 1
    CurWb = 2
    AllWb = 3
End Enum

Public Enum BakType
    File = 0
    RngValue = 1
    RngFmt = 2
    Rng = 3
    WorkSheet = 4
End Enum

Public Enum BakState
    None
    Saved
    OK
End Enum

Public Enum CheckCond

    None = 0

    BookProtected = 2
    SheetProtected = 3
    RangeProtected = 4

    MoreOneHundredMillion = 5
    MoreLimitAreaBlocks = 6
    HasPivotTable = 7
    HasPartArrayFormula = 8
    HasPartSpillFormula = 9

    HasMergeCells = 101

    MultiSheets = 102
    HasFormula = 103
    MoreOneRows = 104

    MoreAreas = 105
    MoreOneCols = 106
    HasDataTable = 107
    IsBlank = 108

    ''' <summary>
    ''' Without an explicit value this continues from IsBlank, so Is_PrgRng is 109, IsRow16384 is
    ''' 110 and so on up to 127 for the last unaliased member.
    ''' </summary>
    Is_PrgRng
    IsRow16384
    IsRow1048576
    SheetName
    OneCell
    NotMatch
    NonEmpty
    NoDiv
    MatchFirstCellWorksheet
    MatchFirstCellWorkbook
    Is_WriteableRng
    Is_FrmRng
    ExpandedArea
    Delimited
    CheckMatch_Sheet
    CellWrite
    CB_Cell_Empty
    二维码
    字符串带换行字符
    ''' <summary>
    ''' From here on every member is an alias of an earlier value, e.g. IsMerge and MergeCells both
    ''' equal 101.
    ''' </summary>
    MultiArea = MoreAreas
    IsMerge = HasMergeCells
    是合并单元格 = HasMergeCells
    合并单元格拆分N = HasMergeCells
    不支持合并单元格N = HasMergeCells
    是锁定 = RangeProtected
    WorkSheet_Protect = SheetProtected
    Selectiion_MultiArea = MoreAreas
    MergedCell = HasMergeCells
    MergeCells = HasMergeCells
    包含合并单元格 = HasMergeCells
    结果单元格内容检查 = NonEmpty
    IsMultiArea = MoreAreas
    HasMergeCell = HasMergeCells
    Formula = HasFormula
    CellProtect = RangeProtected

End Enum


Public Enum BackupOrder
    ''' <summary>
    ''' Before and After get 1 and 2, the same values WriteRngFmt uses for its members of those
    ''' names.
    ''' </summary>
    None = 0
    Before
    After
End Enum
