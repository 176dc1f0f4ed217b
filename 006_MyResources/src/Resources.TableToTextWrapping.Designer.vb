Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property TableDrawTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableDrawTable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableEffectsCellBevelGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableEffectsCellBevelGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableEffectsMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableEffectsMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableEraser() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableEraser", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableExcelSpreadsheetInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableExcelSpreadsheetInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableExportTableToSharePointList() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableExportTableToSharePointList", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableExportTableToVisioPivotDiagram() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableExportTableToVisioPivotDiagram", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableFind() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableFind", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableHeight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableHeight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableIndexes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableIndexes", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableInsertCellsDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableInsertCellsDialog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableInsertExcel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableInsertExcel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableInsertMultidiagonalCell() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableInsertMultidiagonalCell", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableListAlertMe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableListAlertMe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableListPermissions() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableListPermissions", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableOfAuthoritiesInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableOfAuthoritiesInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableOfContentsDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableOfContentsDialog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableOfContentsGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableOfContentsGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableOfContentsInFrame() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableOfContentsInFrame", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableOfContentsRemove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableOfContentsRemove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableOfContentsUpdate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableOfContentsUpdate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableOfFiguresInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableOfFiguresInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableOpenInBrowser() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableOpenInBrowser", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TablePropertiesDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TablePropertiesDialog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableRepeatHeaderRows() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRepeatHeaderRows", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableResize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableResize", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableRowsDelete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowsDelete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableRowsDeleteExcel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowsDeleteExcel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableRowsDistribute() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowsDistribute", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableRowSelect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowSelect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableRowsInsertAboveExcel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowsInsertAboveExcel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableRowsInsertAboveWord() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowsInsertAboveWord", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableRowsInsertBelowExcel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowsInsertBelowExcel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableRowsInsertBelowWord() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowsInsertBelowWord", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableRowsInsertWord() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowsInsertWord", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableSelect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableSelect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableSelectCell() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableSelectCell", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableSelectVisibleCells() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableSelectVisibleCells", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableSetLeftToRight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableSetLeftToRight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableSetRightToLeft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableSetRightToLeft", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableSharePointListsModifyColumnsAndSettings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableSharePointListsModifyColumnsAndSettings", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableSharePointListsModifyWorkflow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableSharePointListsModifyWorkflow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableSharePointListsRefreshList() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableSharePointListsRefreshList", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableSplitTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableSplitTable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleBandedColumns() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleBandedColumns", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleBandedColumnsPowerPoint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleBandedColumnsPowerPoint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleBandedRows() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleBandedRows", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleBandedRowsPowerPoint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleBandedRowsPowerPoint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleClear() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleClear", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleColumnHeaders() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleColumnHeaders", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleFirstColumn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleFirstColumn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleFirstColumnPowerPoint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleFirstColumnPowerPoint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleFirstRowPowerPoint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleFirstRowPowerPoint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleLastColumn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleLastColumn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleLastColumnPowerPoint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleLastColumnPowerPoint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleModify() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleModify", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleNew() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleNew", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleRowHeaders() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleRowHeaders", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleTotalRowPowerPoint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleTotalRowPowerPoint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableStyleTotalsRow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableStyleTotalsRow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableSummarizeWithPivot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableSummarizeWithPivot", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableTestValidationRules() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableTestValidationRules", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableUnlinkExternalData() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableUnlinkExternalData", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TableWidth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableWidth", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TabOrder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TabOrder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TagMarkComplete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TagMarkComplete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TechnicalSupport() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TechnicalSupport", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TentativeAcceptInvitation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TentativeAcceptInvitation", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextAlignGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextAlignGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextAlignLetterJustify() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextAlignLetterJustify", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextAlignStretchJustify() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextAlignStretchJustify", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextAlignWordJustify() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextAlignWordJustify", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextAllCaps() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextAllCaps", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextBoxInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextBoxInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextBoxInsertVertical() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextBoxInsertVertical", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextBoxNextLinked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextBoxNextLinked", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextBoxPreviousLinked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextBoxPreviousLinked", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextDirection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextDirection", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextDirectionContext() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextDirectionContext", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextDirectionLeftToRight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextDirectionLeftToRight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextDirectionOptionsDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextDirectionOptionsDialog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextDirectionRightToLeft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextDirectionRightToLeft", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextEffectGlowGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextEffectGlowGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextEffects3DRotationGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextEffects3DRotationGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextEffectShadowGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextEffectShadowGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextEffectsMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextEffectsMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextEffectTracking() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextEffectTracking", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextEffectTransformGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextEffectTransformGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextFromFileInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextFromFileInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextOrientationAngleClockwise() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextOrientationAngleClockwise", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextOrientationAngleCounterclockwise() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextOrientationAngleCounterclockwise", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextOrientationRotateDown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextOrientationRotateDown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextOrientationRotateUp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextOrientationRotateUp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextOrientationVertical() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextOrientationVertical", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextOutlineColorPicker() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextOutlineColorPicker", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextReflectionGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextReflectionGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextSmallCaps() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextSmallCaps", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextWrappingBehindText() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextWrappingBehindText", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextWrappingEditWrapPoints() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextWrappingEditWrapPoints", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextWrappingInFrontOfText() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextWrappingInFrontOfText", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextWrappingInLineWithText() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextWrappingInLineWithText", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextWrappingMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextWrappingMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TextWrappingMenuClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextWrappingMenuClassic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
