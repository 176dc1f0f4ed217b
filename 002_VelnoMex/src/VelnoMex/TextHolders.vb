' The text holders that 002's forms read (their resource files are not in the repo): each member
' returns its text; where the name is the text, that name.
Namespace VelnoMex

    ''' <summary>Looks a text up by its key; a key with no text reads as itself.</summary>
    Friend Module TextLookup
        ''' <summary>
        ''' Gives the text for a key from the key alone: Nothing becomes "", every underscore
        ''' becomes a space, and only outer spaces are trimmed. Case is kept and inner runs are not
        ''' collapsed. So "Msg_Down" gives "Msg Down", "_Info_" gives "Info", and "a__b" gives "a
        ''' b". Res.Get and RM.GetString both return exactly this result.
        ''' </summary>
        Friend Function Lookup(key As String) As String
            Return If(key, "").Replace("_", " ").Trim()
        End Function
    End Module

    ''' <summary>The kinds of MatchColsAdv's column pairs (MatchSet_Form): keys to search, columns to fill.</summary>
    Friend NotInheritable Class EnumModeCate
        ''' <summary>
        ''' The value of each pair kind is its own name. Callers tell the two kinds apart by
        ''' comparing these strings, so the two values must stay different.
        ''' </summary>
        Friend Shared ReadOnly Property Search As String = "Search"
        Friend Shared ReadOnly Property Replace As String = "Replace"
    End Class

    ''' <summary>Names used by the custom sort-sequence file (FTCSortSerialNS.SortSerial).</summary>
    Friend NotInheritable Class AppCst
        ''' <summary>
        ''' These are Const rather than Shared properties, so they are fixed when the code is
        ''' compiled and can be used wherever a constant expression is required.
        ''' </summary>
        Friend Const P_BaseDirName As String = "VelnoMex"
        Friend Const FTC_SORTSERIAL_FILENAME As String = "SortSerial.txt"
        ''' <summary>
        ''' The character that separates the items within one line of the sort-sequence text.
        ''' </summary>
        Friend Const FTC_SORTSERIAL_ITEM_SEPERATE As String = ","
        ''' <summary>
        ''' The one-character marker for a line of the sort-sequence text; it is kept apart from the
        ''' item separator above.
        ''' </summary>
        Friend Const FTC_SORTSERIAL_LINE_MARK0 As String = "#"
    End Class

    ''' <summary>
    ''' Each property of these text-holder classes is a Shared ReadOnly auto-property. Its
    ''' initializer runs once, when the class is first used, and every later read returns that same
    ''' string.
    ''' </summary>
    Friend NotInheritable Class Words
        Friend Shared ReadOnly Property CON_AreaTrans As String = "Area trans"
        Friend Shared ReadOnly Property CON_DataSpanExcel As String = "Data span excel"
        Friend Shared ReadOnly Property CON_KeyEmpty As String = "Key empty"
        Friend Shared ReadOnly Property CON_ReadCellError As String = "Read cell error"
        Friend Shared ReadOnly Property CON_ResultCellInvalid As String = "Result cell invalid"
        Friend Shared ReadOnly Property CON_RunError As String = "Run error"
        Friend Shared ReadOnly Property CON_SelectResultCell As String = "Select result cell"
        Friend Shared ReadOnly Property CON_TransError As String = "Trans error"
        ''' <summary>
        ''' The same literal is also held by R, LangText and LangManager. These are four separate
        ''' properties with equal values, so changing one leaves the other three as they are.
        ''' </summary>
        Friend Shared ReadOnly Property 存放结果 As String = "存放结果"
    End Class

    ''' <summary>
    ''' Here the text is the name with underscores turned into spaces and only the first letter kept
    ''' in capitals. A prefix such as "string_" or "Msg_" stays in the text.
    ''' </summary>
    Friend NotInheritable Class R
        Friend Shared ReadOnly Property Bak_GoToFolder As String = "Bak go to folder"
        Friend Shared ReadOnly Property Btn_WsSplit As String = "Btn ws split"
        Friend Shared ReadOnly Property Com_Dealing As String = "Com dealing"
        Friend Shared ReadOnly Property MsgWsSplit As String = "Msg ws split"
        Friend Shared ReadOnly Property Msg_CantGetSheet As String = "Msg cant get sheet"
        Friend Shared ReadOnly Property Msg_ColumnNumberError As String = "Msg column number error"
        Friend Shared ReadOnly Property Msg_InputCols As String = "Msg input cols"
        Friend Shared ReadOnly Property PublicFolder As String = "Public folder"
        Friend Shared ReadOnly Property commit_Result As String = "Commit result"
        Friend Shared ReadOnly Property string_Input_ExportTo As String = "String input export to"
        Friend Shared ReadOnly Property string_MsgBox_title As String = "String msg box title"
        ''' <summary>
        ''' This message and the row-overflow message below differ only in Col and Row, so their
        ''' texts differ in that single word.
        ''' </summary>
        Friend Shared ReadOnly Property string_Msg_ResultColOver As String = "String msg result col over"
        Friend Shared ReadOnly Property string_Msg_ResultRowOver As String = "String msg result row over"
        Friend Shared ReadOnly Property string_rng_entire_row_col As String = "String rng entire row col"
        Friend Shared ReadOnly Property string_rng_intersect_none As String = "String rng intersect none"
        Friend Shared ReadOnly Property string_rng_mulit_cell As String = "String rng mulit cell"
        Friend Shared ReadOnly Property 存放结果 As String = "存放结果"
    End Class

    ''' <summary>
    ''' Unlike most classes in this file, two texts here leave out part of their property name.
    ''' </summary>
    Friend NotInheritable Class RS
        ''' <summary>
        ''' The text leaves out the leading CUT_ of the name, so the text is not the name with its
        ''' underscores turned into spaces.
        ''' </summary>
        Friend Shared ReadOnly Property CUT_NUM_UNMATCH As String = "NUM UNMATCH"
        Friend Shared ReadOnly Property CondAndRltNumNotMatch As String = "Cond and rlt num not match"
        Friend Shared ReadOnly Property Msg1 As String = "Msg 1"
        Friend Shared ReadOnly Property NumNot0Equal As String = "Num not 0 equal"
        Friend Shared ReadOnly Property PleaseSelectValidCell As String = "Please select valid cell"
        Friend Shared ReadOnly Property PrecaseData_ParseError As String = "Precase data parse error"
        Friend Shared ReadOnly Property REPLACENAME_ERROR As String = "REPLACENAME ERROR"
        Friend Shared ReadOnly Property REPLACENAME_TEXT As String = "REPLACENAME TEXT"
        ''' <summary>
        ''' The text likewise leaves out the leading TEXT_ of the name.
        ''' </summary>
        Friend Shared ReadOnly Property TEXT_REPLACE_FORM_TAB3_FIXED_LENGTH As String = "REPLACE FORM TAB 3 FIXED LENGTH"
    End Class

    ''' <summary>
    ''' Res has two ways to get a text, and they give different strings for the same name. The
    ''' properties return fixed texts in sentence case, while Get builds a text from its key.
    ''' </summary>
    Friend NotInheritable Class Res
        ''' <summary>
        ''' Get is a keyword, so the brackets are needed to use it as a method name. The call goes
        ''' to Lookup, so Res.Get("AecCopy_Msg7") returns "AecCopy Msg7", not the "Aec copy msg 7"
        ''' of the property with that name.
        ''' </summary>
        Friend Shared Function [Get](key As String) As String
            Return Lookup(key)
        End Function
        Friend Shared ReadOnly Property AecCopy_Msg11 As String = "Aec copy msg 11"
        Friend Shared ReadOnly Property AecCopy_Msg7 As String = "Aec copy msg 7"
        Friend Shared ReadOnly Property Base_EmgErr As String = "Base emg err"
        Friend Shared ReadOnly Property Base_EmgErrWithFunc As String = "Base emg err with func"
        Friend Shared ReadOnly Property CostWarning As String = "Cost warning"
        Friend Shared ReadOnly Property ExcelRef_Msg1 As String = "Excel ref msg 1"
        Friend Shared ReadOnly Property ExcelRef_Msg2 As String = "Excel ref msg 2"
        Friend Shared ReadOnly Property MultiEdit_Msg10 As String = "Multi edit msg 10"
        Friend Shared ReadOnly Property MultiEdit_Msg13 As String = "Multi edit msg 13"
        Friend Shared ReadOnly Property MultiEdit_Msg16 As String = "Multi edit msg 16"
        Friend Shared ReadOnly Property MultiEdit_Msg6 As String = "Multi edit msg 6"
        Friend Shared ReadOnly Property MultiEdit_Msg8 As String = "Multi edit msg 8"
    End Class

    ''' <summary>
    ''' The nested classes group related texts under Info.*, such as Info.RegexPro.JingQueReg. Some
    ''' of them are read by LangText and msg in other classes.
    ''' </summary>
    Friend NotInheritable Class Info
        Friend Shared ReadOnly Property Cor_Much As String = "Cor much"
        Friend Shared ReadOnly Property Cor_One As String = "Cor one"
        Friend NotInheritable Class ErrInfo
            Friend Shared ReadOnly Property CellClick As String = "Cell click"
            Friend Shared ReadOnly Property ClickInfo As String = "Click info"
            Friend Shared ReadOnly Property ErrHead As String = "Err head"
            Friend Shared ReadOnly Property ItemCheck As String = "Item check"
        End Class
        Friend NotInheritable Class ExText
            Friend Shared ReadOnly Property Empty As String = "Empty"
            Friend Shared ReadOnly Property JuYouKu As String = "Ju you ku"
            Friend Shared ReadOnly Property NewLine As String = "New line"
        End Class
        Friend NotInheritable Class HelpText
            Friend Shared ReadOnly Property JingQueHelp As String = "Jing que help"
            Friend Shared ReadOnly Property MoHuFirHelp As String = "Mo hu fir help"
            Friend Shared ReadOnly Property MoHuSecHelp As String = "Mo hu sec help"
            Friend Shared ReadOnly Property HangHuaHelp As String = "Hang hua help"
        End Class
        ''' <summary>The arrows of MatchColsAdv's pair grid (image column).</summary>
        Friend NotInheritable Class ImgText
            ''' <summary>
            ''' Each property is created once as a blank 16 by 16 bitmap, and every reader gets that
            ''' same object. Disposing it or drawing on it changes it for every later use.
            ''' </summary>
            Friend Shared ReadOnly Property RightBtn As Drawing.Bitmap = New Drawing.Bitmap(16, 16)
            Friend Shared ReadOnly Property LeftBtn As Drawing.Bitmap = New Drawing.Bitmap(16, 16)
        End Class
        ''' <summary>The compare modes (exact, fuzzy, shorter-in-longer, contains), the multi-result
        ''' directions, and the pair grid's row kinds: imported (a result column) or a key.</summary>
        Friend NotInheritable Class RegexPro
            ''' <summary>
            ''' These mode texts are compared as strings. Each mode's text must therefore stay
            ''' unique, or two modes would be read as the same one.
            ''' </summary>
            Friend Shared ReadOnly Property JingQueReg As String = "Jing que"
            Friend Shared ReadOnly Property MoHuFirReg As String = "Mo hu fir"
            Friend Shared ReadOnly Property MoHuSecReg As String = "Mo hu sec"
            ''' <summary>
            ''' This copies the value of MoHuSecReg at the time the class is set up. Shared
            ''' initializers run in order of declaration, so MoHuSecReg must stay declared above
            ''' this line, or this property would hold Nothing.
            ''' </summary>
            Friend Shared ReadOnly Property MoHuSecItem As String = MoHuSecReg
            Friend Shared ReadOnly Property HangHuaReg As String = "Hang hua"
            ''' <summary>
            ''' The three multi-result directions: row, column or cell.
            ''' </summary>
            Friend Shared ReadOnly Property MulDirRow As String = "Mul dir row"
            Friend Shared ReadOnly Property MulDirCol As String = "Mul dir col"
            Friend Shared ReadOnly Property MulDirCell As String = "Mul dir cell"
            ''' <summary>
            ''' These two read from msg, which is a separate class. Its own initializers run when it
            ''' is first accessed, so the order of declaration does not matter here. The values are
            ''' "Org data" and "Cur data", and they must stay different to tell an imported row from
            ''' a key row.
            ''' </summary>
            Friend Shared ReadOnly Property DaoRuKey As String = msg.OrgData
            Friend Shared ReadOnly Property CeXiaoKey As String = msg.CurData
        End Class
        ''' <summary>
        ''' This text sits on Info itself, next to the nested classes.
        ''' </summary>
        Friend Shared ReadOnly Property Text_MatchInfo2 As String = "Text match info 2"
    End Class

    ''' <summary>
    ''' msg also provides the two row-kind texts that Info.RegexPro uses, so changing OrgData or
    ''' CurData here changes those as well.
    ''' </summary>
    Friend NotInheritable Class msg
        Friend Shared ReadOnly Property CurCondRequired As String = "Cur cond required"
        Friend Shared ReadOnly Property CurData As String = "Cur data"
        Friend Shared ReadOnly Property EtlExpCondFmtErr As String = "Etl exp cond fmt err"
        Friend Shared ReadOnly Property EtlExpCondInvalid As String = "Etl exp cond invalid"
        Friend Shared ReadOnly Property EtlExpFmtErr As String = "Etl exp fmt err"
        Friend Shared ReadOnly Property EtlExpInvalid As String = "Etl exp invalid"
        ''' <summary>
        ''' Horizontal and Vertical are direction labels. Only their values keep them apart from the
        ''' MulDir texts in Info.RegexPro.
        ''' </summary>
        Friend Shared ReadOnly Property Horizontal As String = "Horizontal"
        Friend Shared ReadOnly Property LookupAll As String = "Lookup all"
        Friend Shared ReadOnly Property LookupException As String = "Lookup exception"
        Friend Shared ReadOnly Property LookupFirst As String = "Lookup first"
        Friend Shared ReadOnly Property LookupLast As String = "Lookup last"
        Friend Shared ReadOnly Property OrgCondRequired As String = "Org cond required"
        Friend Shared ReadOnly Property OrgData As String = "Org data"
        Friend Shared ReadOnly Property UniqueResult As String = "Unique result"
        Friend Shared ReadOnly Property VLookupReuiredData As String = "V lookup reuired data"
        Friend Shared ReadOnly Property Vertical As String = "Vertical"
        Friend Shared ReadOnly Property content As String = "Content"
        Friend Shared ReadOnly Property role As String = "Role"
    End Class

    ''' <summary>
    ''' Four of these properties are not literals but copies of the mode texts in Info.RegexPro. A
    ''' compare mode named here therefore matches the RegexPro value with no extra mapping.
    ''' </summary>
    Friend NotInheritable Class LangText
        Friend Shared ReadOnly Property ColumnOrderError As String = "Column order error"
        Friend Shared ReadOnly Property ErrorFormat As String = "Error format"
        Friend Shared ReadOnly Property RowNotMatch As String = "Row not match"
        Friend Shared ReadOnly Property Text As String = "Text"
        Friend Shared ReadOnly Property txtColsNotMatch As String = "Txt cols not match"
        ''' <summary>
        ''' Contain takes HangHuaReg, Hulu takes MoHuFirReg and Shorter takes MoHuSecReg. Changing a
        ''' RegexPro value also changes the one here, because each is copied from it.
        ''' </summary>
        Friend Shared ReadOnly Property txtCompareModeContain As String = Info.RegexPro.HangHuaReg
        Friend Shared ReadOnly Property txtCompareModeHulu As String = Info.RegexPro.MoHuFirReg
        Friend Shared ReadOnly Property txtCompareModeShorter As String = Info.RegexPro.MoHuSecReg
        Friend Shared ReadOnly Property txtNoCurWs As String = "Txt no cur ws"
        Friend Shared ReadOnly Property txtNoData As String = "Txt no data"
        Friend Shared ReadOnly Property txtNoDataRange As String = "Txt no data range"
        Friend Shared ReadOnly Property txtNoSrcData As String = "Txt no src data"
        Friend Shared ReadOnly Property txtNoWriteCol As String = "Txt no write col"
        Friend Shared ReadOnly Property txtRltColsNotMatch As String = "Txt rlt cols not match"
        Friend Shared ReadOnly Property 匹配对象中 As String = "匹配对象中"
        Friend Shared ReadOnly Property 处理遇到错误 As String = "处理遇到错误"
        Friend Shared ReadOnly Property 存放结果 As String = "存放结果"
        ''' <summary>
        ''' This is the exact-match mode and takes JingQueReg, the same way the three compare modes
        ''' above take their values.
        ''' </summary>
        Friend Shared ReadOnly Property 文本_完整 As String = Info.RegexPro.JingQueReg
        Friend Shared ReadOnly Property 最左上单元格 As String = "最左上单元格"
        Friend Shared ReadOnly Property 结果取值非法 As String = "结果取值非法"
        Friend Shared ReadOnly Property 谨慎运行 As String = "谨慎运行"
    End Class

    ''' <summary>
    ''' The BIHPF_ prefix is left out of every text here, so, for example, BIHPF_Mask_Right gives
    ''' "Mask right".
    ''' </summary>
    Friend NotInheritable Class CHS
        Friend Shared ReadOnly Property BIHPF_Desc_Mid8 As String = "Desc mid 8"
        Friend Shared ReadOnly Property BIHPF_Desc_Right As String = "Desc right"
        Friend Shared ReadOnly Property BIHPF_Mask_Mid8 As String = "Mask mid 8"
        Friend Shared ReadOnly Property BIHPF_Mask_Right As String = "Mask right"
        Friend Shared ReadOnly Property BIHPF_getrange As String = "Getrange"
        Friend Shared ReadOnly Property BIHPF_name As String = "Name"
        Friend Shared ReadOnly Property BIHPF_readDataError As String = "Read data error"
        Friend Shared ReadOnly Property msgInformation As String = "Msg information"
    End Class

    ''' <summary>
    ''' Validation texts. Each one is the name with its underscores and capitals turned into spaced
    ''' words.
    ''' </summary>
    Friend NotInheritable Class Lang
        Friend Shared ReadOnly Property BatchNotSettingFinish As String = "Batch not setting finish"
        Friend Shared ReadOnly Property IntasNumber_InvalidRange As String = "Intas number invalid range"
        Friend Shared ReadOnly Property NeedAtLeastOneReplace As String = "Need at least one replace"
        Friend Shared ReadOnly Property NeedAtLeastOneSearch As String = "Need at least one search"
        Friend Shared ReadOnly Property NoneStr As String = "None str"
        Friend Shared ReadOnly Property RangeError As String = "Range error"
        Friend Shared ReadOnly Property SameDelCur As String = "Same del cur"
        Friend Shared ReadOnly Property SepMustInput As String = "Sep must input"
        Friend Shared ReadOnly Property Separator As String = "Separator"
        Friend Shared ReadOnly Property SheetIsEmpty As String = "Sheet is empty"
        Friend Shared ReadOnly Property SheetLineIsSmall As String = "Sheet line is small"
        Friend Shared ReadOnly Property sameDelZy As String = "Same del zy"
    End Class

    ''' <summary>
    ''' Direction and formula-type texts. Msg_Down is "Msg down", while RM.GetString("Msg_Down")
    ''' gives "Msg Down", so the two ways are not interchangeable.
    ''' </summary>
    Friend NotInheritable Class ResKey
        Friend Shared ReadOnly Property FailedMsg As String = "Failed msg"
        Friend Shared ReadOnly Property Msg_Down As String = "Msg down"
        Friend Shared ReadOnly Property Msg_FormulaType1 As String = "Msg formula type 1"
        Friend Shared ReadOnly Property Msg_FormulaType2 As String = "Msg formula type 2"
        Friend Shared ReadOnly Property Msg_Right As String = "Msg right"
        Friend Shared ReadOnly Property Msg_ToRight As String = "Msg to right"
    End Class

    ''' <summary>
    ''' Each of these small classes holds a single text.
    ''' </summary>
    Friend NotInheritable Class ExcelMsg
        Friend Shared ReadOnly Property ErrorWithConstraint As String = "Error with constraint"
    End Class

    Friend NotInheritable Class EnumText
        Friend Shared ReadOnly Property STR_OPR_BATCH As String = "OPR BATCH"
    End Class

    ''' <summary>
    ''' Inside ResBase the name Info means this property. The Info class of this namespace has to be
    ''' named with its namespace from inside this class.
    ''' </summary>
    Friend NotInheritable Class LangRes
        Friend NotInheritable Class ResBase
            Friend Shared ReadOnly Property Info As String = "Info"
        End Class
    End Class

    ''' <summary>
    ''' Five of these properties are named with Chinese phrases, and each text is the same as its
    ''' name.
    ''' </summary>
    Friend NotInheritable Class LangManager
        Friend Shared ReadOnly Property Text As String = "Text"
        Friend Shared ReadOnly Property 关键字合并提示 As String = "关键字合并提示"
        Friend Shared ReadOnly Property 单元格为错误值 As String = "单元格为错误值"
        Friend Shared ReadOnly Property 存放结果 As String = "存放结果"
        Friend Shared ReadOnly Property 获取异常 As String = "获取异常"
        Friend Shared ReadOnly Property 请选择关键字参与计算的数据区域 As String = "请选择关键字参与计算的数据区域"
        Friend Shared ReadOnly Property 请选择参与计算的数据区域 As String = "请选择参与计算的数据区域"
        Friend Shared ReadOnly Property 请选择存放结果的单元格 As String = "请选择存放结果的单元格"
        Friend Shared ReadOnly Property 防止关键字都被合并 As String = "防止关键字都被合并"
    End Class

    ''' <summary>
    ''' The nested CurText class keeps its texts separate from the String05xx texts at the outer
    ''' level.
    ''' </summary>
    Friend NotInheritable Class LNG
        Friend NotInheritable Class CurText
            Friend Shared ReadOnly Property GoDown As String = "Go down"
            Friend Shared ReadOnly Property GoRight As String = "Go right"
            Friend Shared ReadOnly Property Sheet As String = "Sheet"
            Friend Shared ReadOnly Property 不包含b As String = "不包含b"
            Friend Shared ReadOnly Property 具体名称 As String = "具体名称"
            Friend Shared ReadOnly Property 包含b As String = "包含b"
            Friend Shared ReadOnly Property 宋体 As String = "宋体"
            Friend Shared ReadOnly Property 当前名称 As String = "当前名称"
        End Class
        ''' <summary>
        ''' The four numbered texts differ only in their digits. Each text is "String " followed by
        ''' the number.
        ''' </summary>
        Friend Shared ReadOnly Property String0509 As String = "String 0509"
        Friend Shared ReadOnly Property String0510 As String = "String 0510"
        Friend Shared ReadOnly Property String0511 As String = "String 0511"
        Friend Shared ReadOnly Property String0512 As String = "String 0512"
    End Class

    ''' <summary>
    ''' Every text in LM sits under the nested Current class, so callers write LM.Current.Name.
    ''' </summary>
    Friend NotInheritable Class LM
        Friend NotInheritable Class Current
            Friend Shared ReadOnly Property AtLeast1Line As String = "At least 1 line"
            Friend Shared ReadOnly Property CountNotMatch As String = "Count not match"
            ''' <summary>
            ''' The 99 is part of the text itself; no code here works it out.
            ''' </summary>
            Friend Shared ReadOnly Property FoundInRow99 As String = "Found in row 99"
            Friend Shared ReadOnly Property InconclusiveTime As String = "Inconclusive time"
            Friend Shared ReadOnly Property NANInTimeArea As String = "NAN in time area"
            Friend Shared ReadOnly Property NeedChooseTitle As String = "Need choose title"
            Friend Shared ReadOnly Property NeedSelectRange As String = "Need select range"
            Friend Shared ReadOnly Property NoName As String = "No name"
            Friend Shared ReadOnly Property Remarks As String = "Remarks"
            Friend Shared ReadOnly Property SelectSingleCol As String = "Select single col"
            Friend Shared ReadOnly Property Sheet As String = "Sheet"
            Friend Shared ReadOnly Property SickPerson As String = "Sick person"
            Friend Shared ReadOnly Property TwoRangeInOneTable As String = "Two range in one table"
            Friend Shared ReadOnly Property Working_hr As String = "Working hr"
            Friend Shared ReadOnly Property anotherName As String = "Another name"
            Friend Shared ReadOnly Property cellLocToErrTime As String = "Cell loc to err time"
        End Class
    End Class

    ''' <summary>
    ''' Form texts. Text_SavePlan_ loses its trailing underscore, so its text ends at "plan".
    ''' </summary>
    Friend NotInheritable Class XPara
        Friend Shared ReadOnly Property FWNMag_Title As String = "FWN mag title"
        Friend Shared ReadOnly Property Text_DateFormatError As String = "Text date format error"
        Friend Shared ReadOnly Property Text_DiDian As String = "Text di dian"
        Friend Shared ReadOnly Property Text_NewEntryName As String = "Text new entry name"
        Friend Shared ReadOnly Property Text_NotFindWorkTimeStd As String = "Text not find work time std"
        Friend Shared ReadOnly Property Text_ProcessData As String = "Text process data"
        Friend Shared ReadOnly Property Text_RiQi As String = "Text ri qi"
        Friend Shared ReadOnly Property Text_SavePlan_ As String = "Text save plan"
        Friend Shared ReadOnly Property Text_ShiJian As String = "Text shi jian"
        Friend Shared ReadOnly Property Text_WorkTime As String = "Text work time"
        Friend Shared ReadOnly Property Text_WorkTime_Rep As String = "Text work time rep"
        Friend Shared ReadOnly Property Text_WorkTime_Ws As String = "Text work time ws"
        Friend Shared ReadOnly Property Text_XingMing As String = "Text xing ming"
        Friend Shared ReadOnly Property 完成 As String = "完成"
    End Class

    ''' <summary>
    ''' The numbers do not run in a row, and only the ones listed exist. Each text is "Splt "
    ''' followed by its number, for example Splt125 gives "Splt 125".
    ''' </summary>
    Friend NotInheritable Class CONSTANTS
        Friend Shared ReadOnly Property Splt1 As String = "Splt 1"
        Friend Shared ReadOnly Property Splt10 As String = "Splt 10"
        Friend Shared ReadOnly Property Splt11 As String = "Splt 11"
        Friend Shared ReadOnly Property Splt12 As String = "Splt 12"
        Friend Shared ReadOnly Property Splt125 As String = "Splt 125"
        Friend Shared ReadOnly Property Splt128 As String = "Splt 128"
        Friend Shared ReadOnly Property Splt13 As String = "Splt 13"
        Friend Shared ReadOnly Property Splt14 As String = "Splt 14"
        Friend Shared ReadOnly Property Splt2 As String = "Splt 2"
        Friend Shared ReadOnly Property Splt3 As String = "Splt 3"
        Friend Shared ReadOnly Property Splt30 As String = "Splt 30"
        Friend Shared ReadOnly Property Splt31 As String = "Splt 31"
        Friend Shared ReadOnly Property Splt7 As String = "Splt 7"
        Friend Shared ReadOnly Property Splt74 As String = "Splt 74"
        Friend Shared ReadOnly Property Splt8 As String = "Splt 8"
        Friend Shared ReadOnly Property Splt9 As String = "Splt 9"
    End Class

    ''' <summary>
    ''' Each text has the same words up to its last one, so only the last word (msg, none, promp,
    ''' title) tells them apart.
    ''' </summary>
    Friend NotInheritable Class GuideRes
        Friend Shared ReadOnly Property strCkSameTextMsg As String = "Str ck same text msg"
        Friend Shared ReadOnly Property strCkSameTextNone As String = "Str ck same text none"
        Friend Shared ReadOnly Property strCkSameTextPromp As String = "Str ck same text promp"
        Friend Shared ReadOnly Property strCkSameTextTitle As String = "Str ck same text title"
    End Class

    ''' <summary>
    ''' Some texts keep the spelling of their names as it is, such as "ohter" and "RCRC".
    ''' </summary>
    Friend NotInheritable Class Settings_Def
        Friend Shared ReadOnly Property DisHLCondStsOpen As String = "Dis HL cond sts open"
        Friend Shared ReadOnly Property SraEachCol As String = "Sra each col"
        Friend Shared ReadOnly Property SraEachCol_MaxLimit As String = "Sra each col max limit"
        Friend Shared ReadOnly Property SraEachRow As String = "Sra each row"
        Friend Shared ReadOnly Property SraEachRow_MaxLimit As String = "Sra each row max limit"
        Friend Shared ReadOnly Property Total_Backup As String = "Total backup"
        Friend Shared ReadOnly Property Total_BackupLock As String = "Total backup lock"
        Friend Shared ReadOnly Property Total_BackupLockAll As String = "Total backup lock all"
        Friend Shared ReadOnly Property Total_BackupOhter As String = "Total backup ohter"
        Friend Shared ReadOnly Property Total_BackupRCRC As String = "Total backup RCRC"
        Friend Shared ReadOnly Property Total_BackupUnlock As String = "Total backup unlock"
    End Class

    ''' <summary>
    ''' OK gives "OK" because the whole name is in capitals, so nothing changes when the name
    ''' becomes text.
    ''' </summary>
    Friend NotInheritable Class Word_SystemMsg
        Friend Shared ReadOnly Property OK As String = "OK"
        Friend Shared ReadOnly Property TimeNoNeed As String = "Time no need"
    End Class

    ''' <summary>
    ''' Labels for the begin column, the begin index and the worksheet and variable pickers.
    ''' </summary>
    Friend NotInheritable Class CStrSheet
        Friend Shared ReadOnly Property BeginCol As String = "Begin col"
        Friend Shared ReadOnly Property BeginIndex As String = "Begin index"
        Friend Shared ReadOnly Property Excel_Worksheet As String = "Excel worksheet"
        Friend Shared ReadOnly Property Pls_Select As String = "Pls select"
        Friend Shared ReadOnly Property Variable As String = "Variable"
    End Class

    ''' <summary>
    ''' GetString has the same result as Res.Get, because both hand the key to Lookup and nothing
    ''' else.
    ''' </summary>
    Friend NotInheritable Class RM
        Friend Shared Function GetString(key As String) As String
            Return Lookup(key)
        End Function
    End Class

    Friend NotInheritable Class ResMain
        ''' <summary>
        ''' Setting up the manager does not look anything up; resources under the base name
        ''' "VelnoMex.ResMain" in this assembly are found only on the first GetString or GetObject
        ''' call. If none are found, that call throws MissingManifestResourceException instead of
        ''' giving back the key.
        ''' </summary>
        Friend Shared ReadOnly Property ResourceManager As New Global.System.Resources.ResourceManager("VelnoMex.ResMain", GetType(ResMain).Assembly)
    End Class

    Friend NotInheritable Class CHARSET宋体
        Friend Shared ReadOnly Property cfg数据成员 As String = "cfg数据成员"
        ''' <summary>
        ''' The value is the literal text {{name}} with its double braces. Nothing here fills it in
        ''' or replaces it.
        ''' </summary>
        Friend Shared ReadOnly Property templateName As String = "{{name}}"
        Friend Shared ReadOnly Property 宋体 As String = "宋体"
        Friend Shared ReadOnly Property 已删除 As String = "已删除"
    End Class

    ''' <summary>
    ''' Every text in this class is the same as its Chinese property name.
    ''' </summary>
    Friend NotInheritable Class KeyWords
        Friend Shared ReadOnly Property 处理失败 As String = "处理失败"
        Friend Shared ReadOnly Property 字符数 As String = "字符数"
        Friend Shared ReadOnly Property 快速排除类型 As String = "快速排除类型"
        Friend Shared ReadOnly Property 批量文本替换 As String = "批量文本替换"
        Friend Shared ReadOnly Property 插入编码符号 As String = "插入编码符号"
        Friend Shared ReadOnly Property 标题列提取 As String = "标题列提取"
        Friend Shared ReadOnly Property 正则替换 As String = "正则替换"
        Friend Shared ReadOnly Property 正则替换错误 As String = "正则替换错误"
        Friend Shared ReadOnly Property 自定义 As String = "自定义"
        Friend Shared ReadOnly Property 行首提取 As String = "行首提取"
        Friend Shared ReadOnly Property 请输入编码词 As String = "请输入编码词"
    End Class

End Namespace
