' The options that GetTargetText_Form fills from its tabs and hands to its extraction workers.
Namespace VelnoMex

    ''' <summary>Cut between a start and an end marker (tab "Type 1"): the markers' type (0 after-chars,
    ''' 1 before-chars, 2 the custom Separators), side (0 from the left), count, and whether they stay.</summary>
    Public Class CopyTableOption
        Public StartAfter As Boolean
        Public StartDirection As Integer
        Public StartNo As Integer
        Public StartType As Integer
        Public EndAfter As Boolean
        Public EndDirection As Integer
        Public EndNo As Integer
        Public EndType As Integer
        Public DiffLevel As Boolean
        Public Separators As String = ""
        Public IncludeStart As Boolean
        Public IncludeEnd As Boolean
    End Class

    ''' <summary>Every text between the StartNo-th start keyword and the EndNo-th end keyword after it,
    ''' joined by Separator (tab "Separator").</summary>
    Public Class FindText_Para
        Public KeyWordBefore As String
        Public KeyWordAfter As String
        Public KeyBeforeCount As Integer
        Public KeyAfterCount As Integer
        Public AttachBefore As Boolean
        Public AttachAfter As Boolean
        Public Separator As String = ""
    End Class

    ''' <summary>The font properties to keep (Bl_ checked, Md_ the wanted value) and the separator
    ''' between kept runs (tab "Font").</summary>
    Public Class FindText_FontPara
        Public Bl_Name, Bl_Size, Bl_Color, Bl_ColorOther, Bl_Bold, Bl_Italic, Bl_Strikethrough, Bl_SuperScript, Bl_Subscript As Boolean
        Public Md_Name, Md_NameID As String
        Public Md_Size, Md_Color As Integer
        Public Md_Bold, Md_Italic, Md_Strikethrough, Md_SuperScript, Md_Subscript As Boolean
        Public Separator As String = ""
    End Class

    ''' <summary>The marker characters the cut patterns look for: those that close a part and those
    ''' that open one (regex character classes).</summary>
    Friend NotInheritable Class SearchRangeHelper
        Friend Const AfterChars As String = "[,，;；:：、.。!！?？)）\]】}》]"
        Friend Const BeforeChars As String = "[(（\[【{《]"
    End Class

End Namespace
