Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Partial Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  返回此类使用的缓存的 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("VelnoMex.Components.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  使用此强类型资源类，为所有资源查找
        '''  重写当前线程的 CurrentUICulture 属性。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property AddOne() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("AddOne", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property AddOneHover() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("AddOneHover", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property AddOnePress() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("AddOnePress", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property arrow_top_right_dark_16() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("arrow-top-right-dark-16", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property arrow_top_right_dark_forbid_16() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("arrow-top-right-dark-forbid-16", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property arrow_top_right_light_16() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("arrow-top-right-light-16", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_light_sidebar() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("bg_light_sidebar", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_light_sidebar_1() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("bg_light_sidebar_1", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_light_sidebar_2() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("bg_light_sidebar_2", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_light_sidebar_rectangle_1() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("bg_light_sidebar_rectangle_1", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_pay_status_dark_right() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("bg-pay-status-dark-right", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_pay_status_dark_right_error() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("bg-pay-status-dark-right-error", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_pay_status_light_default_right() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("bg-pay-status-light-default-right", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_pay_status_light_default_error_right() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("bg-pay-status-light-default-error-right", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_global_loading() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("bg_global_loading", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property bg_loading() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("bg_loading", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property chart_icon_dark_16() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("chart-icon-dark-16", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property chart_icon_light_16() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("chart-icon-light-16", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property chat_bg_avatar() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("chat-bg-avatar", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property chat_bg_avatar_1() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("chat-bg-avatar-1", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property chat_list_icon_error_16() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("chat-list-icon-error-16", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property chat_mark_at_16() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("chat-mark-at-16", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property close_16() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("close-16", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property close_16_hover() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("close-16-hover", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property close_16_press() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("close-16-press", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property cog_15() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("cog_15", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_at() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose_at", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_at_active_20() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-at-active-20", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_at_active_40() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-at-active-40", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_at_default() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-at-default", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_at_default_dark_20() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-at-default-dark-20", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_at_default_dark_40() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-at-default-dark-40", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_at_default_20() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-at-default-20", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_at_default_40() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-at-default-40", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_at_hover() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-at-hover", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_at_hover_40() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-at-hover-40", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_expression() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-expression", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_expression_active_20() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-expression-active-20", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_expression_active_40() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-expression-active-40", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_expression_default() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-expression-default", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_expression_default_20() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-expression-default-20", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_expression_default_40() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-expression-default-40", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_expression_default_dark_20() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-expression-default-dark-20", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_expression_default_dark_40() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-expression-default-dark-40", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property compose_expression_hover() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("compose-expression-hover", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property computer_mode() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("computer-mode", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property caps_moldulereadonly_20() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("CAPS-moldulereadonly-20", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property conversation_at() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("conversation-at", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property create_meeting_dark() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("create-meeting-dark", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property detail_16_hover() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("detail_16_hover", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property detail_16_press() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("detail_16_press", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property detail_2_16() As System.Drawing.Bitmap
            Get
                Dim objc As Object = ResourceManager.GetObject("detail-2-16", resourceCulture)
                Return CType(objc,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
