' The option and rule types that 002's forms fill from their controls and hand to their workers.
Namespace VelnoMex

    ''' <summary>One replacement rule of TextReplace_Form's rule table.</summary>
    Public Class ReplaceRule
    End Class

    ''' <summary>GetTargetText_Form: text behind/between keywords.</summary>
    Public Class FindText_Para
    End Class

    ''' <summary>GetTargetText_Form: text in a given font.</summary>
    Public Class FindText_FontPara
    End Class

    ''' <summary>GetTargetText_Form: how extracted parts are written.</summary>
    Public Class CopyTableOption
    End Class

End Namespace
