Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Samples
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("VelnoMex.FinAudit.Samples", GetType(Samples).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property Fin_SubTotal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fin_SubTotal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Fin_SubTotal1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fin_SubTotal1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Fin_SubTotalByPrint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fin_SubTotalByPrint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Fin_subtotalByRows() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fin_subtotalByRows", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MoneyToNum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MoneyToNum", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NumToEMoney() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NumToEMoney", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NumToMoney() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NumToMoney", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PersonTax() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonTax", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PersonTax_Book() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonTax_Book", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PersonTax_Pay() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonTax_Pay", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PersonTax_YearEnd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonTax_YearEnd", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrToMoney() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StrToMoney", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Fin_DataFraudDetection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fin_DataFraudDetection", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
