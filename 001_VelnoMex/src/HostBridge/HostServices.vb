' Keeps add-in-wide references in shared fields. The ThisAddIn instance and the ApplicationFactory
' can each be set only once, and the RibbonCollection is built from that factory the first time it
' is requested. ThisAddIn's constructor supplies the factory and its Initialize supplies the
' instance. GetRibbonCollection dereferences the factory, so it fails if called before the factory
' has been set.
Imports System.CodeDom.Compiler
Imports Microsoft.Office.Tools.Excel
Imports RibbonUI

Namespace HostBridge
    <DebuggerNonUserCode()>
    <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
    Friend NotInheritable Class HostServices

        Private Shared _thisAddIn As Global.VelnoMex.ThisAddIn
        Private Shared _factory As ApplicationFactory
        Private Shared _ribbons As RibbonCollection

        Private Sub New()
        End Sub

        Friend Shared Property ThisAddIn As Global.VelnoMex.ThisAddIn
            Get
                Return _thisAddIn
            End Get
            Set(ByVal value As Global.VelnoMex.ThisAddIn)
                ' Once a value is stored, any later assignment throws NotSupportedException, even
                ' one that passes the same object.
                If (_thisAddIn Is Nothing) Then
                    _thisAddIn = value
                Else
                    Throw New System.NotSupportedException()
                End If
            End Set
        End Property

        Friend Shared Function GetApplicationFactory() As ApplicationFactory
            Return _factory
        End Function

        Friend Shared Sub SetApplicationFactory(ByVal value As ApplicationFactory)
            If (_factory Is Nothing) Then
                _factory = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Sub

        Friend Shared Function GetRibbonCollection() As RibbonCollection
            ' Later calls return this same instance.
            If (_ribbons Is Nothing) Then
                _ribbons = New RibbonCollection(_factory.GetRibbonFactory())
            End If
            Return _ribbons
        End Function
    End Class
End Namespace
