' Sorts the rows of one voucher into two opposite sides so that each row can be tied to rows on
' the other side. Callers feed rows through Add, using either one direction column or separate
' debit and credit columns, then call GenRlt and read the results, and Clear resets an instance
' for the next voucher. VoucherMatcher and AuPzTwoCol only collect the distinct summary names on
' each side, joined into one string per side, and GetOpp returns the opposite side's string.
' AuPzTwoColExact and AuPzExact instead build PzItem records and allocate amounts pairwise between
' opposite sides, setting isCorrect when every row is fully allocated.
Imports System.Windows.Forms

Namespace VelnoMex.AuPzAlg
''' <summary>
''' Reduces a voucher to the distinct summary names on each side, where each row's side is fixed
''' relative to the first direction text seen.
''' </summary>
Public Class VoucherMatcher

    Public VoucherNo As String = ""
    ''' <summary>
    ''' Side of each row, keyed by row index; a repeated row index keeps the side from its first
    ''' Add.
    ''' </summary>
    Public dirDic As New Dictionary(Of Long, Boolean)
    ''' <summary>
    ''' yiNameList and dirList are parallel: entry k of each comes from the same Add call, and
    ''' GenRlt pairs them by index.
    ''' </summary>
    Public yiNameList As New List(Of String)
    Public dirList As New List(Of Boolean)
    ''' <summary>
    ''' Filled by GenRlt: True and False each map to that side's joined names, and a side with no
    ''' rows gets no key.
    ''' </summary>
    Public ResultByDirection As New Dictionary(Of Boolean, String)

    ''' <summary>
    ''' Direction text of the first row with a non-empty direction; rows whose direction equals it
    ''' start on the True side.
    ''' </summary>
    Private firstDir As String = ""
    Public Sub Add(ByVal yiName As String, ByVal dir As String, ByVal money As Object, ByVal rowIndex As Long)
        ' Runtime errors skip to the next statement instead of reaching the caller.
        On Error Resume Next
        ' Rows with an empty direction are dropped and do not set firstDir.
        If dir = "" Then Return
        If firstDir = "" Then firstDir = dir
        ' Example: if the first row's direction is X, a later row with X and 100 is True, X and
        ' -100 is False, and any other text with -100 is True, because a negative amount flips the
        ' side.
        Dim tmp As Boolean = dir = firstDir
        Dim tmpMoney As Double = 0
        ' Non-numeric money counts as 0, so the row keeps the side its direction text gives.
        If IsNumeric(money) Then tmpMoney = CDbl(money)
        If (tmpMoney < 0) Then tmp = Not tmp
        Me.yiNameList.Add(yiName)
        Me.dirList.Add(tmp)
        If Not dirDic.ContainsKey(rowIndex) Then Me.dirDic.Add(rowIndex, tmp)
    End Sub

    ''' <summary>
    ''' Forgets firstDir too. GenRlt fills ResultByDirection with Add, so Clear must run before
    ''' GenRlt is used for another voucher.
    ''' </summary>
    Public Sub Clear()
        dirDic.Clear()
        yiNameList.Clear()
        dirList.Clear()
        ResultByDirection.Clear()
        VoucherNo = ""

        firstDir = ""
    End Sub

    ''' <summary>
    ''' Collects distinct names per side, using dictionary keys as sets whose Integer values are
    ''' never read, then joins each side's names.
    ''' </summary>
    Public Sub GenRlt()
        On Error Resume Next
        Dim i As Long = 0
        Dim tmpHsTtrue As New Dictionary(Of String, Integer)
        Dim tmpHsFlase As New Dictionary(Of String, Integer)
        For i = 0 To Me.yiNameList.Count - 1
            Dim tmpDir As Boolean = Me.dirList.Item(i)
            Dim tmpName As String = Me.yiNameList.Item(i)
            If tmpDir Then
                If Not tmpHsTtrue.ContainsKey(tmpName) Then tmpHsTtrue.Add(tmpName, 0)
            Else
                If Not tmpHsFlase.ContainsKey(tmpName) Then tmpHsFlase.Add(tmpName, 0)
            End If
        Next

        Dim tmpKeys As New List(Of String)

        If tmpHsTtrue.Count > 0 Then
            tmpKeys.Clear()
            tmpKeys = tmpHsTtrue.Keys.ToList()
            Dim tmpStr As String = ""
            For i = 0 To tmpKeys.Count - 1
                If i = 0 Then
                    tmpStr = tmpKeys(i)
                Else
                    ' The separator is the character whose code equals the Keys.Oemtilde enum
                    ' value; the first name gets no leading separator.
                    tmpStr &= ChrW(Keys.Oemtilde) & tmpKeys(i)
                End If
            Next
            Me.ResultByDirection.Add(True, tmpStr)
        End If

        If tmpHsFlase.Count > 0 Then
            tmpKeys.Clear()
            tmpKeys = tmpHsFlase.Keys.ToList()
            Dim tmpStr As String = ""
            For i = 0 To tmpKeys.Count - 1
                If i = 0 Then
                    tmpStr = tmpKeys(i)
                Else
                    tmpStr &= ChrW(Keys.Oemtilde) & tmpKeys(i)
                End If
            Next
            Me.ResultByDirection.Add(False, tmpStr)
        End If

    End Sub

    ''' <summary>
    ''' Returns the joined names of the side opposite dirBool, so True reads the False entry;
    ''' returns an empty string if GenRlt has not run or that side had no rows.
    ''' </summary>
    Public Function GetOpp(ByVal dirBool As Boolean) As String
        On Error Resume Next
        Dim rlt As String = ""
        If dirBool Then
            If ResultByDirection.ContainsKey(Not dirBool) Then
                rlt = ResultByDirection.Item(Not dirBool)
            End If
        Else
            If ResultByDirection.ContainsKey(Not dirBool) Then
                rlt = ResultByDirection.Item(Not dirBool)
            End If
        End If
        Return rlt

    End Function

End Class


''' <summary>
''' Groups names like VoucherMatcher, but takes each row's side from separate debit (jie) and credit
''' (dai) amounts instead of a direction text, so it keeps no reference direction.
''' </summary>
Public Class AuPzTwoCol

    Public VoucherNo As String = ""
    Public dirDic As New Dictionary(Of Long, Boolean)
    Public yiNameList As New List(Of String)
    Public dirList As New List(Of Boolean)
    Public ResultByDirection As New Dictionary(Of Boolean, String)

    Public Sub Add(ByVal yiName As String, ByVal jie As Object, ByVal dai As Object, ByVal rowIndex As Long)
        On Error Resume Next
        ' Rows with both cells Nothing, neither cell numeric, or both amounts zero are ignored.
        If jie Is Nothing And dai Is Nothing Then Return
        If Not IsNumeric(jie) And Not IsNumeric(dai) Then Return
        Dim tmpJieStr As Double = 0
        Dim tmpDaiStr As Double = 0
        If IsNumeric(jie) Then tmpJieStr = CDbl(jie)
        If IsNumeric(dai) Then tmpDaiStr = CDbl(dai)

        If tmpJieStr = 0 And tmpDaiStr = 0 Then Return
        Dim bool As Boolean = True
        ' A non-zero jie decides the side even when dai is also non-zero: positive jie or negative
        ' dai gives True, and negative jie or positive dai gives False; e.g. jie 0, dai -50 gives
        ' True.
        If tmpJieStr <> 0 Then : bool = IIf(tmpJieStr > 0, True, False)
        ElseIf tmpDaiStr <> 0 Then : bool = IIf(tmpDaiStr > 0, False, True)
        End If

        Me.yiNameList.Add(yiName)
        Me.dirList.Add(bool)
        If Not dirDic.ContainsKey(rowIndex) Then Me.dirDic.Add(rowIndex, bool)
    End Sub

    Public Sub Clear()
        dirDic.Clear()
        yiNameList.Clear()
        dirList.Clear()
        ResultByDirection.Clear()
        VoucherNo = ""
    End Sub

    ''' <summary>
    ''' Works as VoucherMatcher.GenRlt: distinct names per side, joined with the same separator.
    ''' </summary>
    Public Sub GenRlt()
        On Error Resume Next
        Dim i As Long = 0
        Dim tmpHsTtrue As New Dictionary(Of String, Integer)
        Dim tmpHsFlase As New Dictionary(Of String, Integer)
        For i = 0 To Me.yiNameList.Count - 1
            Dim tmpDir As Boolean = Me.dirList.Item(i)
            Dim tmpName As String = Me.yiNameList.Item(i)
            If tmpDir Then
                If Not tmpHsTtrue.ContainsKey(tmpName) Then tmpHsTtrue.Add(tmpName, 0)
            Else
                If Not tmpHsFlase.ContainsKey(tmpName) Then tmpHsFlase.Add(tmpName, 0)
            End If
        Next

        Dim tmpKeys As New List(Of String)

        If tmpHsTtrue.Count > 0 Then
            tmpKeys.Clear()
            tmpKeys = tmpHsTtrue.Keys.ToList()
            Dim tmpStr As String = ""
            For i = 0 To tmpKeys.Count - 1
                If i = 0 Then
                    tmpStr = tmpKeys(i)
                Else
                    tmpStr &= ChrW(Keys.Oemtilde) & tmpKeys(i)
                End If
            Next
            Me.ResultByDirection.Add(True, tmpStr)
        End If

        If tmpHsFlase.Count > 0 Then
            tmpKeys.Clear()
            tmpKeys = tmpHsFlase.Keys.ToList()
            Dim tmpStr As String = ""
            For i = 0 To tmpKeys.Count - 1
                If i = 0 Then
                    tmpStr = tmpKeys(i)
                Else
                    tmpStr &= ChrW(Keys.Oemtilde) & tmpKeys(i)
                End If
            Next
            Me.ResultByDirection.Add(False, tmpStr)
        End If

    End Sub

    Public Function GetOpp(ByVal dirBool As Boolean) As String
        On Error Resume Next
        Dim rlt As String = ""
        If dirBool Then
            If ResultByDirection.ContainsKey(Not dirBool) Then
                rlt = ResultByDirection.Item(Not dirBool)
            End If
        Else
            If ResultByDirection.ContainsKey(Not dirBool) Then
                rlt = ResultByDirection.Item(Not dirBool)
            End If
        End If
        Return rlt
    End Function

End Class

''' <summary>
''' One allocation between two PzItems: money is the amount moved, targetIndex is the counterpart's
''' position in PzItemList, and oppyiName is its summary name.
''' </summary>
Public Class PzSplitItem
    Public targetIndex As Long = 0
    Public money As Double = 0
    Public oppyiName As String = ""
End Class

''' <summary>
''' One voucher row with its side, absolute amount and unallocated remainder; GenRlt lowers curMoney
''' and records each allocation in splitList.
''' </summary>
Public Class PzItem
    Public rowIndex As Long = 0    '行号 index
    Public yiName As String = ""   '摘要
    Public direct As Boolean = False   ' 借贷 方向
    Public money As Double = 0   '金额 绝对值
    Public curMoney As Double = 0 '当前金额
    Public splitList As New List(Of PzSplitItem) ' splitList 不为空 就算匹配  拆分到匹配的各个事项
    Public isInJieCol As Boolean = False ' 是否在借方
    Public isMoneyNegative As Boolean = False '金额是否负数
End Class
'  需要两列  借  贷 求匹配  金额绝对值相加
Public Class AuPzTwoColExact
    ''' <summary>
    ''' Holds one voucher's rows for exact amount matching; isCorrect is only meaningful after
    ''' GenRlt.
    ''' </summary>
    Public VoucherNo As String = ""
    Public PzItemList As New List(Of PzItem)
    Public isCorrect As Boolean = False

    Public Sub Add(ByVal yiName As String, ByVal jie As Object, ByVal dai As Object, ByVal rowIndex As Long)
        On Error Resume Next
        If jie Is Nothing And dai Is Nothing Then Return
        If Not IsNumeric(jie) And Not IsNumeric(dai) Then Return
        Dim tmpJieStr As Double = 0
        Dim tmpDaiStr As Double = 0
        If IsNumeric(jie) Then tmpJieStr = CDbl(jie)
        If IsNumeric(dai) Then tmpDaiStr = CDbl(dai)

        If tmpJieStr = 0 And tmpDaiStr = 0 Then Return
        Dim item As New PzItem

        Dim bool As Boolean = True
        If tmpJieStr <> 0 Then
            bool = IIf(tmpJieStr > 0, True, False)
            item.isInJieCol = True
            item.isMoneyNegative = IIf(tmpJieStr > 0, False, True)
        ElseIf tmpDaiStr <> 0 Then
            bool = IIf(tmpDaiStr > 0, False, True)
            item.isInJieCol = False
            item.isMoneyNegative = IIf(tmpDaiStr > 0, False, True)
        End If
        item.rowIndex = rowIndex
        item.yiName = yiName
        item.direct = bool
        ' Money sums both absolute amounts, so jie 30 with dai 20 gives a True item of 50, while
        ' jie -30 alone gives a False item of 30 marked negative in the debit column.
        item.money = Math.Abs(tmpJieStr) + Math.Abs(tmpDaiStr)
        ' curMoney starts at the full amount and is what GenRlt allocates from.
        item.curMoney = item.money
        PzItemList.Add(item)
    End Sub

    Public Sub Clear()
        PzItemList.Clear()
        VoucherNo = ""
        isCorrect = False
    End Sub
    '   新方法  找事项互相匹配的 如果当前未匹配的总金额为0 表示匹配完整
    '  将未匹配的总金额 赋值到各自的金额进行差额计算   匹配完整 为 splitList 不为空 就算匹配

    '全部循环一遍
    '金额不等 
    '   金额大于另外一个的 
    Public Sub GenRlt()
        On Error Resume Next
        Dim i As Integer = 0
        Dim j As Integer = 0
        ' Greedy pass: each item i with money left is paired in list order with every
        ' opposite-side item j that still has money, moving min(curI, curJ) off both and recording
        ' a PzSplitItem on each, so allocations are symmetric.
        For i = 0 To PzItemList.Count - 1
            Dim itemI As PzItem = PzItemList(i)
            If itemI.curMoney = 0 Then Continue For  '  已经完结了
            For j = 0 To PzItemList.Count - 1
                If i = j Then Continue For
                Dim itemJ As PzItem = PzItemList(j)
                If itemJ.curMoney = 0 Then Continue For   '  已经完结了
                ' Checked again inside the loop because an earlier j may have used up item i; the
                ' remaining j are then skipped.
                If itemI.curMoney = 0 Then Continue For
                If itemJ.direct = itemI.direct Then Continue For   '方向
                '  需要拆分
                Dim tmpSplit As Double = 0
                ' Example: i debit 100, j1 credit 60, j2 credit 40; the first split of 60 leaves i
                ' at 40 and j1 at 0, and the second split of 40 leaves both at 0.
                If itemI.curMoney = itemJ.curMoney Then
                    tmpSplit = itemI.curMoney
                ElseIf itemI.curMoney < itemJ.curMoney Then
                    tmpSplit = itemI.curMoney  '  i 相对于 j 是因为 i 方向金额小
                ElseIf itemI.curMoney > itemJ.curMoney Then
                    tmpSplit = itemJ.curMoney
                End If
                Dim item As New PzSplitItem
                item.money = tmpSplit
                item.targetIndex = j
                item.oppyiName = itemJ.yiName
                itemI.splitList.Add(item)
                ' Subtraction runs in Decimal, so 0.3 minus 0.1 comes back as 0.2 rather than a
                ' Double residue, letting used-up amounts land on exactly 0 for the = 0 checks.
                itemI.curMoney = Decimal.Subtract(itemI.curMoney, tmpSplit)

                Dim item2 As New PzSplitItem
                item2.money = tmpSplit
                item2.targetIndex = i
                item2.oppyiName = itemI.yiName
                itemJ.splitList.Add(item2)
                itemJ.curMoney = Decimal.Subtract(itemJ.curMoney, tmpSplit)
            Next
        Next

        ' Every item must be fully allocated and matched at least once; with debit 100 against a
        ' single credit 60, the debit keeps 40 and isCorrect is False. An empty list leaves it
        ' True.
        isCorrect = True
        For Each item As PzItem In PzItemList
            If Not item.curMoney = 0 Then
                isCorrect = False
                Exit For
            End If
            If Not item.splitList.Count > 0 Then
                isCorrect = False
                Exit For
            End If
        Next

    End Sub
End Class

''' <summary>
''' Exact matching for rows with a direction text and one amount column, with sides fixed relative
''' to the first direction as in VoucherMatcher.
''' </summary>
Public Class AuPzExact
    Public VoucherNo As String = ""
    Public PzItemList As New List(Of PzItem)
    Public isCorrect As Boolean = False

    Private firstDir As String = ""
    Public Sub Add(ByVal yiName As String, ByVal dir As String, ByVal money As Object, ByVal rowIndex As Long)
        On Error Resume Next
        If dir = "" Then Return
        ' firstDir is set before the zero-amount check, so a rejected zero row can still fix the
        ' reference direction.
        If firstDir = "" Then firstDir = dir
        Dim tmp As Boolean = dir = firstDir
        Dim tmpMoney As Double = 0
        If IsNumeric(money) Then tmpMoney = CDbl(money)
        If tmpMoney = 0 Then Return
        If (tmpMoney < 0) Then tmp = Not tmp

        Dim item As New PzItem
        ' Amounts reaching here are non-zero, so isMoneyNegative means below zero; isInJieCol
        ' stays False because there is no debit column.
        item.isMoneyNegative = IIf(tmpMoney > 0, False, True)
        item.isInJieCol = False
        item.rowIndex = rowIndex
        item.yiName = yiName
        item.direct = tmp
        item.money = Math.Abs(tmpMoney)
        item.curMoney = item.money
        PzItemList.Add(item)
    End Sub

    Public Sub Clear()
        PzItemList.Clear()
        VoucherNo = ""
        isCorrect = False
        ' Resetting firstDir lets the next voucher pick its own reference direction.
        firstDir = ""
    End Sub
    '   新方法  找事项互相匹配的 如果当前未匹配的总金额为0 表示匹配完整
    '  将未匹配的总金额 赋值到各自的金额进行差额计算   匹配完整 为 splitList 不为空 就算匹配

    '全部循环一遍
    '金额不等 
    '   金额大于另外一个的 
    Public Sub GenRlt()
        On Error Resume Next
        Dim i As Integer = 0
        Dim j As Integer = 0
        ' Same greedy allocation as AuPzTwoColExact.GenRlt; item order decides which counterparts
        ' each amount is split against.
        For i = 0 To PzItemList.Count - 1
            Dim itemI As PzItem = PzItemList(i)
            If itemI.curMoney = 0 Then Continue For  '  已经完结了
            For j = 0 To PzItemList.Count - 1
                If i = j Then Continue For
                Dim itemJ As PzItem = PzItemList(j)
                If itemJ.curMoney = 0 Then Continue For   '  已经完结了
                If itemI.curMoney = 0 Then Continue For
                If itemJ.direct = itemI.direct Then Continue For   '方向
                '  需要拆分
                Dim tmpSplit As Double = 0
                If itemI.curMoney = itemJ.curMoney Then
                    tmpSplit = itemI.curMoney
                ElseIf itemI.curMoney < itemJ.curMoney Then
                    tmpSplit = itemI.curMoney  '  i 相对于 j 是因为 i 方向金额小
                ElseIf itemI.curMoney > itemJ.curMoney Then
                    tmpSplit = itemJ.curMoney
                End If
                Dim item As New PzSplitItem
                item.money = tmpSplit
                item.targetIndex = j
                item.oppyiName = itemJ.yiName
                itemI.splitList.Add(item)
                itemI.curMoney = Decimal.Subtract(itemI.curMoney, tmpSplit)

                Dim item2 As New PzSplitItem
                item2.money = tmpSplit
                item2.targetIndex = i
                item2.oppyiName = itemI.yiName
                itemJ.splitList.Add(item2)
                itemJ.curMoney = Decimal.Subtract(itemJ.curMoney, tmpSplit)
            Next
        Next

        ' Same rule as AuPzTwoColExact: all items at 0 with at least one split, and an empty list
        ' leaves isCorrect True.
        isCorrect = True
        For Each item As PzItem In PzItemList
            If Not item.curMoney = 0 Then
                isCorrect = False
                Exit For
            End If
            If Not item.splitList.Count > 0 Then
                isCorrect = False
                Exit For
            End If
        Next

    End Sub
End Class


End Namespace
