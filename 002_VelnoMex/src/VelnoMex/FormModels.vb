' The option and rule types that 002's forms fill from their controls and hand to their workers.
Namespace VelnoMex

    ''' <summary>One replacement rule of TextReplace_Form's rule table (text, its new text, and the
    ''' fonts of the new text's characters when fonts are replaced too).</summary>
    Public Class ReplaceRule
        Public OriginalTexy As String = ""
        Public NewText As String = ""
        Public FontLst As List(Of Microsoft.Office.Interop.Excel.Font)
    End Class

    ''' <summary>Small helpers of the text forms.</summary>
    Friend Module VelnoMexUtils
        ''' <summary>The clipboard's text, or "" when it holds none.</summary>
        Friend Function GetClipboarText() As String
            Return If(Clipboard.ContainsText(), Clipboard.GetText(), "")
        End Function
    End Module

End Namespace
