Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    ' A strongly-typed resource class, for looking up localized strings, etc.
    Friend Class Audit

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("VelnoMex.FinAudit.Audit", GetType(Audit).Assembly)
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

        Friend Shared ReadOnly Property S4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("S4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property cl0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cl0", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property cl12() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cl12", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property cl12_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cl12_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property clabc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clabc", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property clcn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clcn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property clcn_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clcn_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property opp_001() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("opp_001", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property opp_002() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("opp_002", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
