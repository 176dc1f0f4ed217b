' The texts that 002's forms read through ResText (their resource file is not in the repo): each member
' returns its text, read from its name; CH picks the Chinese or English text by the UI culture.
Imports System.Globalization

Namespace VelnoMex.Utils
Partial Public Class ResText

    ''' <summary>
    ''' Only UI culture names beginning with "en" give en. "zh-CN", "fr-FR" and every other culture
    ''' give zh.
    ''' </summary>
    Public Shared Function CH(zh As String, en As String) As String
        Return If(CultureInfo.CurrentUICulture.Name.StartsWith("zh") OrElse Not CultureInfo.CurrentUICulture.Name.StartsWith("en"), zh, en)
    End Function

    ''' <summary>The text of a key; a key with no text reads as itself.</summary>
    Public Shared Function GetText(key As String) As String
        ' Nothing becomes "", and each underscore becomes a space, so "Err_Range" reads "Err
        ' Range". Case is kept and nothing else changes.
        Return If(key, "").Replace("_", " ")
    End Function

    ''' <summary>
    ''' Each property returns fixed text. Most English ones are their names split into words with
    ''' the later words lower-cased.
    ''' </summary>
    Public Shared ReadOnly Property AfterCharsType As String = "After chars type"
    Public Shared ReadOnly Property BeforeCharsType As String = "Before chars type"
    ''' <summary>
    ''' The COLUMN_CAPTION_* texts drop the COLUMN_ prefix and keep the rest of the name upper-case.
    ''' </summary>
    Public Shared ReadOnly Property COLUMN_CAPTION_ATTRIBUTE As String = "CAPTION ATTRIBUTE"
    Public Shared ReadOnly Property COLUMN_CAPTION_DATA As String = "CAPTION DATA"
    Public Shared ReadOnly Property COLUMN_CAPTION_PROPERTY As String = "CAPTION PROPERTY"
    Public Shared ReadOnly Property COLUMN_CAPTION_TYPE As String = "CAPTION TYPE"
    Public Shared ReadOnly Property CommSelectRange As String = "Comm select range"
    Public Shared ReadOnly Property CommSelectTheSameRange As String = "Comm select the same range"
    Public Shared ReadOnly Property CustomChars As String = "Custom chars"
    Public Shared ReadOnly Property Err As String = "Err"
    Public Shared ReadOnly Property ErrInputEmpty As String = "Err input empty"
    Public Shared ReadOnly Property ErrInvoke As String = "Err invoke"
    Public Shared ReadOnly Property ErrRange As String = "Err range"
    Public Shared ReadOnly Property FixPerfixIncrease As String = "Fix perfix increase"
    Public Shared ReadOnly Property FixPerfixIncreaseStr As String = "Fix perfix increase str"
    Public Shared ReadOnly Property FixPerfixIncreaseStrType As String = "Fix perfix increase str type"
    Public Shared ReadOnly Property FixPerfixRepeat As String = "Fix perfix repeat"
    Public Shared ReadOnly Property SelectOutputRange As String = "Select output range"
    ''' <summary>
    ''' This is a full-width colon, unlike the ASCII ":" used elsewhere.
    ''' </summary>
    Public Shared ReadOnly Property SymbolColon As String = "："
    ''' <summary>
    ''' {0} is a String.Format slot, so callers must format it with one argument or the braces show
    ''' as typed.
    ''' </summary>
    Public Shared ReadOnly Property TXT_DIMENSION_COLUMN As String = "DIMENSION COLUMN {0}"
    Public Shared ReadOnly Property Undo_CreateHyperlinks As String = "Undo create hyperlinks"
    Public Shared ReadOnly Property Undo_DeleteHyperlinks As String = "Undo delete hyperlinks"
    Public Shared ReadOnly Property Undo_SortDirectory As String = "Undo sort directory"
    ''' <summary>
    ''' These two keep the trailing number of their names in the text.
    ''' </summary>
    Public Shared ReadOnly Property sProcessing7399 As String = "S processing 7399"
    Public Shared ReadOnly Property sTotallysplits680 As String = "S totallysplits 680"
    ''' <summary>
    ''' The Chinese texts repeat their names, with each underscore in the name standing for
    ''' punctuation or the {0} slot in the text.
    ''' </summary>
    Public Shared ReadOnly Property 企业级用户可以定制个性化报表打印方案 As String = "企业级用户可以定制个性化报表打印方案"
    ''' <summary>
    ''' This is a String.Format pattern with one slot, as are the other *_0 members.
    ''' </summary>
    Public Shared ReadOnly Property 写入结果失败_0 As String = "写入结果失败：{0}"
    Public Shared ReadOnly Property 存放结果 As String = "存放结果"
    Public Shared ReadOnly Property 当前选择的结果区域不符合要求_0 As String = "当前选择的结果区域不符合要求：{0}"
    Public Shared ReadOnly Property 操作失败 As String = "操作失败"
    Public Shared ReadOnly Property 操作失败_0 As String = "操作失败：{0}"
    Public Shared ReadOnly Property 服务器已重置_请重试_0 As String = "服务器已重置，请重试：{0}"
    Public Shared ReadOnly Property 请选择结果显示在哪个区域 As String = "请选择结果显示在哪个区域"
    Public Shared ReadOnly Property 输入的关键字为空_不允许执行 As String = "输入的关键字为空，不允许执行"

    ''' <summary>
    ''' Nested classes group texts by form and are read as ResText.CommText.Handling.
    ''' </summary>
    Public NotInheritable Class CommText
        Public Shared ReadOnly Property Handling As String = "Handling"
    End Class

    ''' <summary>
    ''' Texts for the directory form, read as ResText.AdvDirectory_Form.&lt;member&gt;. Their
    ''' spelling follows the member names as they stand.
    ''' </summary>
    Public NotInheritable Class AdvDirectory_Form
        Public Shared ReadOnly Property ColumnsMustOne As String = "Columns must one"
        Public Shared ReadOnly Property CreateDirectory As String = "Create directory"
        Public Shared ReadOnly Property CreateHyperlinksFinish As String = "Create hyperlinks finish"
        Public Shared ReadOnly Property DeleteHyperlinksFinish As String = "Delete hyperlinks finish"
        Public Shared ReadOnly Property PleaseSelectDirectoryRange As String = "Please select directory range"
        Public Shared ReadOnly Property SotreExistsError As String = "Sotre exists error"
        Public Shared ReadOnly Property TargetExistsError As String = "Target exists error"
        Public Shared ReadOnly Property TargetTitleNameNoneWarn As String = "Target title name none warn"
    End Class

End Class
End Namespace
