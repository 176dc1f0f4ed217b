Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    ' A strongly-typed resource class, for looking up localized strings, etc.
    Friend Class FinanceRes

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("VelnoMex.FinAudit.FinanceRes", GetType(FinanceRes).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property Bank_hot_32px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Bank_hot_32px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Billing_32px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Billing_32px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FinTax_2011() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FinTax_2011", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FinTax_2019_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FinTax_2019_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FinYearTax() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FinYearTax", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Fin_ToNumFmt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fin_ToNumFmt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property MoneySplit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MoneySplit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property MoneyZheHe() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MoneyZheHe", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Money_32px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Money_32px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SumAndCopy() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SumAndCopy", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ZhnMoneyUpper() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZhnMoneyUpper", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property compare_bar_diagram_0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("compare_bar_diagram_0", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property fin_ZheHe() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fin_ZheHe", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property fin_chazhi() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fin_chazhi", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property fin_gongzitiao() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fin_gongzitiao", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property fin_kindMoney() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fin_kindMoney", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property finace_add0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("finace_add0", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property finace_remove0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("finace_remove0", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property invoice_32px3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("invoice_32px3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property money() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("money", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property wangwang_money_32px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wangwang_money_32px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
