Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Partial Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("OfficeMSO.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DBevelPictureTopGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DBevelPictureTopGallery", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DEffectsOnOffClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DEffectsOnOffClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DExtrusionDepth144Classic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DExtrusionDepth144Classic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DExtrusionDepth288Classic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DExtrusionDepth288Classic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DExtrusionDepth36Classic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DExtrusionDepth36Classic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DExtrusionDepth72Classic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DExtrusionDepth72Classic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DExtrusionDepthInfinityClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DExtrusionDepthInfinityClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DExtrusionDepthNoneClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DExtrusionDepthNoneClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DExtrusionDirectionClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DExtrusionDirectionClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DExtrusionParallelClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DExtrusionParallelClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DExtrusionPerspectiveClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DExtrusionPerspectiveClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DLightingClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DLightingClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DLightingDimClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DLightingDimClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DLightingFlatClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DLightingFlatClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DLightingNormalClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DLightingNormalClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DMaterialMetal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DMaterialMetal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DMaterialMixed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DMaterialMixed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DMaterialPlastic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DMaterialPlastic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DPerspectiveDecrease() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DPerspectiveDecrease", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DPerspectiveIncrease() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DPerspectiveIncrease", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DRotationGallery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DRotationGallery", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DStyle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DStyle", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DSurfaceMaterialClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DSurfaceMaterialClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DSurfaceMatteClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DSurfaceMatteClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DSurfaceMetalClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DSurfaceMetalClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DSurfacePlasticClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DSurfacePlasticClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DSurfaceWireFrameClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DSurfaceWireFrameClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DTiltDownClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DTiltDownClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DTiltLeftClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DTiltLeftClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DTiltRightClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DTiltRightClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3DTiltUpClassic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DTiltUpClassic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _GoTo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_GoTo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _ReadOnly() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_ReadOnly", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property A() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AboveText() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AboveText", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AcceptInvitation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AcceptInvitation", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessFormDatasheet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessFormDatasheet", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessFormModalDialog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessFormModalDialog", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessFormWizard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessFormWizard", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessListAssets() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessListAssets", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessListContacts() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessListContacts", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessListCustom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessListCustom", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessListCustomDatasheet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessListCustomDatasheet", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessListEvents() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessListEvents", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessListIssues() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessListIssues", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessListTasks() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessListTasks", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessNavigationOptions() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessNavigationOptions", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessOfflineLists() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessOfflineLists", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessOnlineLists() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessOnlineLists", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessRecycleBin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessRecycleBin", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessRefreshAllLists() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessRefreshAllLists", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessRelinkLists() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessRelinkLists", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessReportMore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessReportMore", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessTableAssets() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessTableAssets", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessTableContacts() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessTableContacts", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessTableEvents() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessTableEvents", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessTableIssues() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessTableIssues", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccessTableTasks() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccessTableTasks", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccountingFormat() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccountingFormat", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AccountMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AccountMenu", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActionInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActionInsert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActiveXButton() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActiveXButton", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActiveXComboBox() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActiveXComboBox", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActiveXFrame() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActiveXFrame", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActiveXLabel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActiveXLabel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActiveXListBox() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActiveXListBox", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActiveXRadioButton() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActiveXRadioButton", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActiveXScrollBar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActiveXScrollBar", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActiveXSpinButton() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActiveXSpinButton", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActiveXTextBox() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActiveXTextBox", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActiveXToggleButton() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActiveXToggleButton", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AddInManager() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddInManager", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AddInsMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddInsMenu", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AddOrRemoveAttendees() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddOrRemoveAttendees", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AddressBook() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddressBook", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AddToFavorites() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddToFavorites", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpConstraints() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpConstraints", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramAddRelatedTables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramAddRelatedTables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramArrangeSelection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramArrangeSelection", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramArrangeTables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramArrangeTables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramAutosizeSelectedTables() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramAutosizeSelectedTables", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramColumnNames() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramColumnNames", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramColumnProperties() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramColumnProperties", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramCustomView() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramCustomView", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramDeleteTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramDeleteTable", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramHideTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramHideTable", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramKeys() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramKeys", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramNameOnly() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramNameOnly", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramNewTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramNewTable", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramRecalculatePageBreaks() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramRecalculatePageBreaks", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramShowRelationshipLabels() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramShowRelationshipLabels", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpDiagramTableModesMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpDiagramTableModesMenu", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpManageIndexes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpManageIndexes", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpOutputOperationsAddToOutput() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpOutputOperationsAddToOutput", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpOutputOperationsTableRemove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpOutputOperationsTableRemove", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpPrimaryKey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpPrimaryKey", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpStoredProcedureEditSql() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpStoredProcedureEditSql", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpStoredProcedureQueryAppendValues() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpStoredProcedureQueryAppendValues", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpVerifySqlSyntax() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpVerifySqlSyntax", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpViewDiagramPane() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpViewDiagramPane", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AdpViewGridPane() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdpViewGridPane", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
