' The add-in's resources that 002's forms read (images and texts): not part of the sources, each image is a
' blank placeholder and each text its name, the add-in's own My.Resources beside 001's (001_VelnoMex/src/My/Resources.vb).
Namespace My.Resources
    Partial Friend Module Resources
        ''' <summary>
        ''' Each text property is auto-implemented with an initializer, so its value is set once
        ''' when the module is first used and every read returns that same string.
        ''' </summary>
        Friend ReadOnly Property Array15113515943 As String = "Array15113515943"
        Friend ReadOnly Property Array15118679316 As String = "Array15118679316"
        ''' <summary>
        ''' These texts are fixed English phrases; any code that shows one shows exactly these
        ''' words, with no lookup by culture.
        ''' </summary>
        Friend ReadOnly Property CharacterCount As String = "Character Count"
        Friend ReadOnly Property ConfirmClearRule As String = "Confirm Clear Rule"
        Friend ReadOnly Property ConfirmDeleteRule As String = "Confirm Delete Rule"
        ''' <summary>
        ''' Each image property builds a new 16×16 bitmap on every read, so two reads never return
        ''' the same object and each caller owns, and can dispose, the one it gets.
        ''' </summary>
        Friend ReadOnly Property Image_Dimension_Cell2Col As Bitmap
            Get
                ' Bitmap(16, 16) uses the 32-bit ARGB pixel format with every pixel zero, so the
                ' image is fully transparent.
                Return New Bitmap(16, 16)
            End Get
        End Property
        ''' <summary>
        ''' The _2 variant is built the same way, so it looks identical to Image_Dimension_Cell2Col;
        ''' the same holds for the Cell2Row pair below.
        ''' </summary>
        Friend ReadOnly Property Image_Dimension_Cell2Col_2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property Image_Dimension_Cell2Row As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property Image_Dimension_Cell2Row_2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        ''' <summary>
        ''' The Col2Row and Row2Col images below are likewise identical blank bitmaps, so nothing
        ''' tells the two directions apart by look.
        ''' </summary>
        Friend ReadOnly Property Image_Dimension_Col2Row As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property Image_Dimension_Row2Col As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property InputCharValueMsg As String = "Input Char Value Msg"
        Friend ReadOnly Property MultisortColumnHeader As String = "Multisort Column Header"
        Friend ReadOnly Property MultisortOrderHeader As String = "Multisort Order Header"
        Friend ReadOnly Property MultisortRangeTip As String = "Multisort Range Tip"
        Friend ReadOnly Property MultisortSortOnHeader As String = "Multisort Sort On Header"
        Friend ReadOnly Property RangeEmptyMsg As String = "Range Empty Msg"
        Friend ReadOnly Property RangeOneColumnMsg As String = "Range One Column Msg"
        Friend ReadOnly Property RangeRowsDifferMsg As String = "Range Rows Differ Msg"
        ''' <summary>
        ''' F1 and the four images after it are built like the rest, one fresh blank bitmap per
        ''' read.
        ''' </summary>
        Friend ReadOnly Property F1 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property MultiFind As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property MultiFindByCondSeleted As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property MultiFindByStripe As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property Open16 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        ''' <summary>
        ''' The four STR_ texts, like the others, hold fixed strings that do not change with the
        ''' user's language.
        ''' </summary>
        Friend ReadOnly Property STR_DELETE As String = "STR DELETE"
        Friend ReadOnly Property STR_HELP As String = "STR HELP"
        Friend ReadOnly Property STR_PROMPT_SELECT As String = "STR PROMPT SELECT"
        Friend ReadOnly Property STR_TITLE_SELECT As String = "STR TITLE SELECT"
        Friend ReadOnly Property Save16 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property ToEn As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property Word As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property _019_14 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        ''' <summary>
        ''' The lower-case names from here on are ordinary members of this module, built the same
        ''' way as the images above.
        ''' </summary>
        Friend ReadOnly Property add As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property angle_down_14px As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property cancel_circle As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property icons8_add_16 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img0498_ As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property rec_SampleValue As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property refresh16 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property setting_1_16px As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property show_down_16px As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        ''' <summary>
        ''' Identifiers written in Chinese characters are valid Visual Basic names; callers must
        ''' spell them exactly, and each still returns a new blank bitmap.
        ''' </summary>
        Friend ReadOnly Property 去重逻辑 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property 头 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property 白色 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property 范围 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property SpecialChar As String = "Special Char"
        Friend ReadOnly Property StartReplaceMsg As String = "Start Replace Msg"
        ''' <summary>
        ''' Most TS_ images come in pairs, a plain one and one ending in 2; both members of a pair
        ''' are built identically and so look the same.
        ''' </summary>
        Friend ReadOnly Property TS_Blank As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_Blank2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_Key As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_Key2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_KeyType As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_KeyType2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_Num As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_Num2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_Paragraph As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_Sheet As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_other As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TS_other2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property TaskExecutionError As String = "Task Execution Error"
        ''' <summary>
        ''' @ is the number format Excel treats as Text; a range given this NumberFormat keeps later
        ''' entries as typed text instead of converting them to numbers or dates.
        ''' </summary>
        Friend ReadOnly Property TextFormat As String = "@"
        Friend ReadOnly Property TipErrorCell As String = "Tip Error Cell"
        Friend ReadOnly Property UsdCX2273307249 As String = "Usd CX2273307249"
        ''' <summary>
        ''' Unlike the texts around them, these two hold file-type descriptions that end with their
        ''' file pattern in parentheses.
        ''' </summary>
        Friend ReadOnly Property UsdMicrosoftExcelWorkbookXls As String = "Microsoft Excel Workbook(*.xls)"
        Friend ReadOnly Property UsdMicrosoftExcelWorkbookXlsx As String = "Microsoft Excel Workbook(*.xlsx)"
        Friend ReadOnly Property UsdZaiKuanXiang As String = "Usd Zai Kuan Xiang"
        ''' <summary>
        ''' The Chinese-named images below follow the same rule: a fresh blank 16×16 bitmap on each
        ''' read.
        ''' </summary>
        Friend ReadOnly Property 修改中_16 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property 删除 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property 字体样式 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property 拆分工作表 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property 拆分工作表2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property 文本正则 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property 选择要拆分的列 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
    End Module
    ''' <summary>
    ''' Sameordifferent0 to Sameordifferent3 are four identical blank images; callers that pick one
    ''' by number get the same look for every number.
    ''' </summary>
    Friend Module AssortedPictures
        Friend ReadOnly Property Sameordifferent0 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property Sameordifferent1 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property Sameordifferent2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property Sameordifferent3 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
    End Module
    Friend Module Img16
        ''' <summary>
        ''' The img_ images come in threes (plain, 1 and 2), and all of them are built identically.
        ''' </summary>
        Friend ReadOnly Property img_anti As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_anti1 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_anti2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_down As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_down1 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_down2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_formula As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_formula1 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_formula2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_right As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_right1 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property img_right2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
    End Module
    Friend Module Img_Etc
        ''' <summary>
        ''' The single image in Img_Etc is built like all the others here.
        ''' </summary>
        Friend ReadOnly Property PickExcel上标题设置 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
    End Module
    Friend Module Msg
        ''' <summary>
        ''' Created once, when Msg is first used; it looks for resources named VelnoMex.Msg in this
        ''' assembly, its GetString returns Nothing for a name it lacks, and it throws
        ''' MissingManifestResourceException when no resources under that name are found for any
        ''' culture.
        ''' </summary>
        Friend ReadOnly Property ResourceManager As New Global.System.Resources.ResourceManager("VelnoMex.Msg", GetType(Msg).Assembly)
    End Module
    Friend Module MyImages
        ''' <summary>
        ''' Format_Find and WsSplit are built like the other images, a new blank bitmap per read.
        ''' </summary>
        Friend ReadOnly Property Format_Find As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property WsSplit As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
    End Module
    Friend Module Resource
        ''' <summary>
        ''' clear_24 is built at 16×16 like every other image here.
        ''' </summary>
        Friend ReadOnly Property clear_24 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        ''' <summary>
        ''' 展示框架 and 展示框架2 are built the same way, so the two look identical.
        ''' </summary>
        Friend ReadOnly Property 展示框架 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
        Friend ReadOnly Property 展示框架2 As Bitmap
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
    End Module
End Namespace
