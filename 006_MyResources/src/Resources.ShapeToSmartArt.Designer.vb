Namespace My.Resources

    Partial Module Resources

        Friend ReadOnly Property ShapeRoundedRectangle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeRoundedRectangle", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeRoundedRectangularCallout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeRoundedRectangularCallout", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeScribble() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeScribble", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapesDuplicate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapesDuplicate", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeSeal16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeSeal16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeSeal24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeSeal24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeSeal8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeSeal8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeSmileyFace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeSmileyFace", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapesMoreShapes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapesMoreShapes", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeStar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeStar", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeStraightConnector() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeStraightConnector", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeStraightConnectorArrow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeStraightConnectorArrow", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeStylesGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeStylesGallery", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeUpArrow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeUpArrow", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SharePointListsWorkOffline() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SharePointListsWorkOffline", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SharingNone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SharingNone", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SharingOpenMailFolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SharingOpenMailFolder", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SharingOpenNotesFolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SharingOpenNotesFolder", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SharingOpenWssContactList() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SharingOpenWssContactList", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SharingOpenWssDiscussionList() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SharingOpenWssDiscussionList", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SheetBackground() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SheetBackground", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SheetDelete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SheetDelete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SheetInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SheetInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SheetProtect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SheetProtect", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowAllFieldsPage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowAllFieldsPage", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowBcc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowBcc", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowClipboard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowClipboard", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowCustomPage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowCustomPage", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowDetailsPage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowDetailsPage", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowFormRegionPage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowFormRegionPage", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowFormulas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowFormulas", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowFrom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowFrom", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowNotesPage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowNotesPage", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowSchedulingPage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowSchedulingPage", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowTaskDetailsPage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowTaskDetailsPage", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowTimeAsGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowTimeAsGallery", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowTimeZones() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowTimeZones", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SignatureInsertMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SignatureInsertMenu", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SignatureLineInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SignatureLineInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SignatureShow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SignatureShow", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SignaturesLoading() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SignaturesLoading", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SizeToControlHeight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SizeToControlHeight", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SizeToControlHeightAndWidth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SizeToControlHeightAndWidth", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SizeToControlWidth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SizeToControlWidth", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SizeToFit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SizeToFit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SizeToNarrowest() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SizeToNarrowest", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SizeToShortest() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SizeToShortest", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SizeToTallest() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SizeToTallest", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SizeToWidest() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SizeToWidest", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SkipOccurrence() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SkipOccurrence", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideBackgroundFormatDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideBackgroundFormatDialog", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideBackgroundReset() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideBackgroundReset", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideDelete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideDelete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideHide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideHide", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterChartPlaceholderInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterChartPlaceholderInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterClipArtPlaceholderInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterClipArtPlaceholderInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterContentPlaceholderInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterContentPlaceholderInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterDiagramPlaceholderInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterDiagramPlaceholderInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterInsertLayout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterInsertLayout", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterMasterLayout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterMasterLayout", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterMediaPlaceholderInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterMediaPlaceholderInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterPicturePlaceholderInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterPicturePlaceholderInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterPreserveMaster() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterPreserveMaster", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterRenameMaster() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterRenameMaster", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterTablePlaceholderInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterTablePlaceholderInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterTextPlaceholderInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterTextPlaceholderInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterVerticalContentPlaceholderInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterVerticalContentPlaceholderInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMasterVerticalTextPlaceholderInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMasterVerticalTextPlaceholderInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideMiniature() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideMiniature", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideNew() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideNew", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideReset() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideReset", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlidesFromOutline() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlidesFromOutline", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideShowCustom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideShowCustom", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideShowCustomMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideShowCustomMenu", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideShowFromCurrent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideShowFromCurrent", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideShowInAWindow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideShowInAWindow", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideShowRehearseTimings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideShowRehearseTimings", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideShowResolutionGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideShowResolutionGallery", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideShowSetUpDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideShowSetUpDialog", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideShowShowPresentationOnGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideShowShowPresentationOnGallery", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideShowUseRehearsedTimings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideShowUseRehearsedTimings", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideShowVolume() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideShowVolume", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlidesPerPage1Slide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlidesPerPage1Slide", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlidesPerPage2Slides() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlidesPerPage2Slides", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlidesPerPage3Slides() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlidesPerPage3Slides", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlidesPerPage4Slides() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlidesPerPage4Slides", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlidesPerPage6Slides() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlidesPerPage6Slides", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlidesPerPage9Slides() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlidesPerPage9Slides", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlidesPerPageGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlidesPerPageGallery", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlidesPerPageSlideOutline() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlidesPerPageSlideOutline", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlidesReuseSlides() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlidesReuseSlides", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideThemesGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideThemesGallery", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlideTransitionApplyToAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SlideTransitionApplyToAll", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtAddAssistant() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtAddAssistant", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtAddBullet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtAddBullet", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtAddShape() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtAddShape", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtAddShapeAbove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtAddShapeAbove", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtAddShapeAfter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtAddShapeAfter", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtAddShapeBefore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtAddShapeBefore", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtAddShapeBelow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtAddShapeBelow", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtChangeColorsGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtChangeColorsGallery", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtEditIn2D() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtEditIn2D", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SmartArtInsertBulletRTL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmartArtInsertBulletRTL", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
