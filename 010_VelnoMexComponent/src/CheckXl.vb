' Runs a caller-chosen list of checks against an Excel range and reports whether any of them found
' a problem, where True means the range should not be processed. CheckIsMatch clears the shared
' CheckMsg and passes each condition, in argument order, to DoCheckAction, stopping at the first
' hit. DoCheckAction calls the matching CheckUtil test and, on a hit, stores the matching
' CheckConst message. CheckCommCondition bundles four common conditions into one call. CheckMsg is
' shared state, so read it straight after a call, before another check overwrites it.
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

''' <summary>
'''   Check code range is matched 
''' </summary>
Public Class CheckXl

    ''' <summary>
    ''' Holds the message of the condition that ended the last check, or the exception message if a
    ''' check threw, and stays empty when nothing matched.
    ''' </summary>
    Public Shared CheckMsg As String = String.Empty

    ''' <summary>
    '''     Avoid book protect,sheet protect, more than one hundred million cells, more limit area
    ''' </summary>
    Public Shared Function CheckCommCondition(ckRange As Excel.Range) As Boolean

        ' Book protection is tested first, so when both the book and the sheet are protected,
        ' CheckMsg reports the book.
        Dim ret As Boolean = CheckIsMatch(ckRange,
                                          CheckCond.BookProtected,
                                          CheckCond.SheetProtected,
                                          CheckCond.MoreOneHundredMillion,
                                          CheckCond.MoreLimitAreaBlocks)
        Return ret
    End Function

    ''' <summary>
    ''' Check App conditions ,if return true Then has issue; other wrong
    ''' </summary>
    Public Shared Function CheckIsMatch(ckRange As Excel.Range, ParamArray checkTypes() As CheckCond) As Boolean
        ' Cleared before the early returns, so a call with no conditions never leaves an older
        ' message behind.
        CheckMsg = String.Empty

        ' A Nothing or empty condition list counts as no issue.
        If checkTypes Is Nothing Then Return False
        If checkTypes.Count <= 0 Then Return False


        ' The first hit wins. For (BookProtected, HasMergeCells) with both true, CheckMsg gets the
        ' book message and HasMergeCells is never run.
        For Each c As CheckCond In checkTypes
            Dim ret As Boolean = DoCheckAction(ckRange, c)
            If ret Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Shared Function DoCheckAction(cr As Excel.Range, ct As CheckCond) As Boolean

        Dim ret As Boolean = False

        Try

            Select Case ct
                Case CheckCond.None
                    'do nothing;
                    ret = False
                Case CheckCond.BookProtected
                    ret = CheckUtil.IsBookProtected(cr)
                    If ret Then CheckMsg = CheckConst.BookProtected

                Case CheckCond.SheetProtected
                    ret = CheckUtil.IsProtectSheet(cr)
                    If ret Then CheckMsg = CheckConst.SheetProtected

                Case CheckCond.RangeProtected

                Case CheckCond.MoreOneHundredMillion
                    ret = CheckUtil.IsMoreOneHundredMillion(cr)
                    If ret Then CheckMsg = CheckConst.MoreOneHundredMillion

                Case CheckCond.MoreLimitAreaBlocks
                    ret = CheckUtil.IsMoreLimitAreaBlockCount(cr)
                    If ret Then CheckMsg = CheckConst.MoreLimitAreaBlocks

                Case CheckCond.HasPivotTable
                    ret = CheckUtil.HasPivotTable(cr)
                    If ret Then CheckMsg = CheckConst.HasPivotTable

                Case CheckCond.HasPartArrayFormula
                    ret = CheckUtil.HasPartArrayFormula(cr)
                    If ret Then CheckMsg = CheckConst.HasPartArrayFormula

                Case CheckCond.HasPartSpillFormula
                    ret = CheckUtil.HasPartSpillFormula(cr)
                    If ret Then CheckMsg = CheckConst.HasPartSpillFormula

                Case CheckCond.HasMergeCells
                    ret = CheckUtil.HasMergeCells(cr)
                    If ret Then CheckMsg = CheckConst.HasMergeCells

                Case CheckCond.MultiSheets
                    ret = CheckUtil.IsMultiSheets(cr)
                    If ret Then CheckMsg = CheckConst.MultiSheets

                Case CheckCond.HasFormula
                    ret = CheckUtil.HasFormulaCells(cr)
                    If ret Then CheckMsg = CheckConst.HasFormula

                Case CheckCond.MoreOneRows
                    ret = CheckUtil.IsMoreOneRows(cr)
                    If ret Then CheckMsg = CheckConst.MoreOneRows

                Case CheckCond.MoreOneCols
                    ret = CheckUtil.IsMoreOneCols(cr)
                    If ret Then CheckMsg = CheckConst.MoreOneCols

                Case CheckCond.MoreAreas
                    ret = CheckUtil.IsMoreAreas(cr)
                    If ret Then CheckMsg = CheckConst.MoreAreas

                Case CheckCond.HasDataTable
                    ret = CheckUtil.HasDataTable(cr)
                    If ret Then CheckMsg = CheckConst.HasDataTable

                Case CheckCond.IsBlank
                    ret = CheckUtil.IsBlank(cr)
                    If ret Then CheckMsg = CheckConst.IsBlank

            End Select

            Return ret
        Catch ex As Exception
            ' A check that throws is logged and reported as a hit with the exception message, so
            ' the caller gets True rather than a pass on a range that could not be inspected.
            Log.Err("CheckIsMatchAction err:" & ex.Message)
            CheckMsg = CheckConst.Exception
            ret = True
        End Try

        Return ret
    End Function

End Class
