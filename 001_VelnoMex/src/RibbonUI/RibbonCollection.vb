' A ribbon collection built on the host's ribbon factory; HostServices.GetRibbonCollection creates
' it once and caches it.
Imports System.CodeDom.Compiler

Namespace RibbonUI
    <DebuggerNonUserCode()>
    <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
    Friend NotInheritable Class RibbonCollection
        Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

        Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
            MyBase.New(factory)
        End Sub
    End Class
End Namespace
