Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FontSchemes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FontSchemes", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FontSizeDecrease() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FontSizeDecrease", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FontSizeIncrease() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FontSizeIncrease", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FontsReplaceFonts() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FontsReplaceFonts", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FooterInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FooterInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FootnoteEndnoteDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FootnoteEndnoteDialog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FootnoteInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FootnoteInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FootnoteNextWord() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FootnoteNextWord", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FootnotesEndnotesShow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FootnotesEndnotesShow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormatAsTableGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormatAsTableGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormatCellsFontDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormatCellsFontDialog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormatCellsMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormatCellsMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormatCellsNumberDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormatCellsNumberDialog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormatPainter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormatPainter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormatPictureOrShapeDialogClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormatPictureOrShapeDialogClassic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormattingRequiredField() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormattingRequiredField", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormattingUnique() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormattingUnique", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormControlCheckBox() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormControlCheckBox", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormControlCombinationDropDownEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormControlCombinationDropDownEdit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormControlCombinationListEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormControlCombinationListEdit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormControlEditBox() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormControlEditBox", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormControlGroupBox() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormControlGroupBox", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormControlLabel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormControlLabel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormHeaderOrFooterShowHide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormHeaderOrFooterShowHide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormPublish() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormPublish", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormRegionMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormRegionMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormsMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormsMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormulaEvaluate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormulaEvaluate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FormulaMoreFunctionsMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormulaMoreFunctionsMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property ForwardAsBusinessCard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ForwardAsBusinessCard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property ForwardToMobile() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ForwardToMobile", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FrameCreateAbove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FrameCreateAbove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FrameCreateBelow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FrameCreateBelow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FrameCreateLeft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FrameCreateLeft", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FrameCreateRight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FrameCreateRight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FrameDelete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FrameDelete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FramePropertiesDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FramePropertiesDialog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FreezePanes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FreezePanes", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FrontPageToggleBookmark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FrontPageToggleBookmark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsCubeInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsCubeInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsDateTimeInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsDateTimeInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsEngineeringInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsEngineeringInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsFinancialInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsFinancialInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsInformationInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsInformationInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsLogicalInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsLogicalInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsLookupReferenceInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsLookupReferenceInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsMathTrigInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsMathTrigInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsRecentlyUsedtInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsRecentlyUsedtInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsStatisticalInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsStatisticalInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionsTextInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsTextInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property FunctionWizard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionWizard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property G() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("G", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GetExternalDataFromText() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GetExternalDataFromText", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GetExternalDataFromWeb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GetExternalDataFromWeb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GetExternalDataImportClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GetExternalDataImportClassic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoLeftToRight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoLeftToRight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoLtrDown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoLtrDown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoLtrFocus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoLtrFocus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoLtrHover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoLtrHover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoRtl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoRtl", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoRtlDown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoRtlDown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoRtlFocus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoRtlFocus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoRtlHover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoRtlHover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoToHeader() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToHeader", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoToMail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToMail", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoToNewRecord() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToNewRecord", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GoToTableOfContents() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToTableOfContents", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GradientGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GradientGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Grammar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Grammar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GridlinesGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GridlinesGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GridSettings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GridSettings", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GridShowHide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GridShowHide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GroupAddInsCustomToolbars() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupAddInsCustomToolbars", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GroupAddInsMenuCommands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupAddInsMenuCommands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GroupAddInsToolbarCommands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupAddInsToolbarCommands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GroupBlogPublish() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupBlogPublish", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GroupChartLocation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupChartLocation", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GroupDrawing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupDrawing", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Grouping() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Grouping", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GroupPivotTableLayout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupPivotTableLayout", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GroupSmartArtQuickStyles() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupSmartArtQuickStyles", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property GroupTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupTable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("H", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HandoutOrientation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HandoutOrientation", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HangulHanjaConversion() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HangulHanjaConversion", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HappyFace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HappyFace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Head() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Head", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HeaderFooterInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderFooterInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HeaderFooterLinkToPrevious() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderFooterLinkToPrevious", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HeaderFooterNextSection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderFooterNextSection", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HeaderFooterPositionFooterFromBottom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderFooterPositionFooterFromBottom", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HeaderFooterPositionHeaderFromTop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderFooterPositionHeaderFromTop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HeaderFooterPreviousSection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderFooterPreviousSection", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HeaderFooterRemoveFooterWord() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderFooterRemoveFooterWord", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HeaderFooterRemoveHeaderWord() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderFooterRemoveHeaderWord", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HeaderInsertGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderInsertGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HeaderOrFooterShow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderOrFooterShow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Heart() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Heart", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Help", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HideDetails() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HideDetails", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HighImportance() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HighImportance", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HorizontalLineInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HorizontalLineInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HorizontalSpacingDecrease() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HorizontalSpacingDecrease", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HorizontalSpacingIncrease() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HorizontalSpacingIncrease", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HyperlinkInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HyperlinkInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property HyperlinkOpenExcel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HyperlinkOpenExcel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
