Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureCorrectionsDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureCorrectionsDialog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureCrop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureCrop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureDisassemble() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureDisassemble", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureEffectsGlowGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureEffectsGlowGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureEffectsPresetGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureEffectsPresetGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureEffectsShadowGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureEffectsShadowGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureEffectsSoftEdgesGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureEffectsSoftEdgesGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureInsertFromFilePowerPoint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureInsertFromFilePowerPoint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PicturePositionGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PicturePositionGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureRecolorAutomatic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureRecolorAutomatic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureRecolorBlackAndWhite() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureRecolorBlackAndWhite", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureRecolorGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureRecolorGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureRecolorGrayscale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureRecolorGrayscale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureRecolorWashout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureRecolorWashout", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureReflectionGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureReflectionGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureReflectionGalleryItem() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureReflectionGalleryItem", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureReset() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureReset", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureRotationGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureRotationGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PicturesCompress() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PicturesCompress", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureSetTransparentColor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureSetTransparentColor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PictureStylesGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureStylesGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Piggy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Piggy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotAutoCalcMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotAutoCalcMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotAutoFilter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotAutoFilter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotChartClearMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotChartClearMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotChartFilterShow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotChartFilterShow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotChartInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotChartInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotChartMultiplePlots() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotChartMultiplePlots", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotChartMultipleUnified() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotChartMultipleUnified", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotChartSortByTotalMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotChartSortByTotalMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotChartType() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotChartType", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotClearCustomOrdering() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotClearCustomOrdering", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotCollapseFieldAccess() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotCollapseFieldAccess", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotDropAreas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotDropAreas", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotExpandField() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotExpandField", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotExpandIndicators() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotExpandIndicators", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotExportToExcel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotExportToExcel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotFieldListShowHide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotFieldListShowHide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotFormulasMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotFormulasMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotHideDetails() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotHideDetails", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotMoveField() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotMoveField", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotMoveToColumnArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotMoveToColumnArea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotMoveToDetailArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotMoveToDetailArea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotMoveToFieldArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotMoveToFieldArea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotMoveToFilterArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotMoveToFilterArea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotPlusMinusButtonsShowHide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotPlusMinusButtonsShowHide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotPlusMinusFieldHeadersShowHide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotPlusMinusFieldHeadersShowHide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotRemoveField() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotRemoveField", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotShowAsMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotShowAsMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotShowDetails() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotShowDetails", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotShowTopAndBottomItemsMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotShowTopAndBottomItemsMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotSubtotal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotSubtotal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotSwitchRowColumn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotSwitchRowColumn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableBlankRowsInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableBlankRowsInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableBlankRowsRemove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableBlankRowsRemove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableChangeDataSource() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableChangeDataSource", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableClearMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableClearMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableEnableSelection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableEnableSelection", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableFieldSettings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableFieldSettings", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableFormulasMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableFormulasMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableGenerateGetPivotData() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableGenerateGetPivotData", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableGrandTotalsOffForRowsAndColumns() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableGrandTotalsOffForRowsAndColumns", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableGrandTotalsOnForColumnsOnly() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableGrandTotalsOnForColumnsOnly", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableGrandTotalsOnForRowsAndColumns() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableGrandTotalsOnForRowsAndColumns", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableGrandTotalsOnForRowsOnly() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableGrandTotalsOnForRowsOnly", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableGroupSelection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableGroupSelection", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableLayoutBlankRows() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableLayoutBlankRows", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableLayoutGrandTotals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableLayoutGrandTotals", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableLayoutReportLayout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableLayoutReportLayout", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableLayoutShowInCompactForm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableLayoutShowInCompactForm", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableLayoutShowInOutlineForm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableLayoutShowInOutlineForm", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableLayoutShowInTabularForm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableLayoutShowInTabularForm", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableLayoutSubtotals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableLayoutSubtotals", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableListFormulas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableListFormulas", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableMove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableMove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableNewStyle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableNewStyle", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableOlapConvertToFormulas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableOlapConvertToFormulas", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableOlapPropertyFields() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableOlapPropertyFields", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableOlapTools() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableOlapTools", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableOptions() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableOptions", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableOptionsMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableOptionsMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableSelectData() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableSelectData", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableSelectFlyout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableSelectFlyout", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableSelectLabel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableSelectLabel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableSelectLabelAndData() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableSelectLabelAndData", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableShowPages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableShowPages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableSubtotalsDoNotShow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableSubtotalsDoNotShow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableSubtotalsOnBottom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableSubtotalsOnBottom", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PivotTableSubtotalsOnTop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PivotTableSubtotalsOnTop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PlayMacro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PlayMacro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PlusSign() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PlusSign", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PositionAbsoluteMarks() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PositionAbsoluteMarks", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PositionAnchoringGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PositionAnchoringGallery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PositionFitToWindow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PositionFitToWindow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PostcardWizard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PostcardWizard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PostReplyToFolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PostReplyToFolder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PowerPointPageSetup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PowerPointPageSetup", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PowerPointParagraphDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PowerPointParagraphDialog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrintAreaMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintAreaMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrintAreaSetPrintArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintAreaSetPrintArea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrintDataOnly() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintDataOnly", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrintListRange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintListRange", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrintOptionsMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintOptionsMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
