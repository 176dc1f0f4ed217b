' Sorts the lines of one entry into two opposite sides and relates each side to the other. AuPz
' and AuPzExact take one direction string per line and judge it against the first non-empty
' direction seen; AuPzTwoCol and AuPzTwoColExact take two amount columns and take the direction
' from which column holds a non-zero amount and its sign. A caller should call Clear, then Add
' once per row, then GenRlt, then read the results. The plain classes give comma-joined name lists
' per side through rltDic and GetOpp. The Exact classes pair amounts line by line into
' PzItem.splitList and set isCorrect.
Imports VelnoMex.Utils100
Imports VelnoMex.Component.ExcelUtils
Namespace AuPzAlg
''' <summary>
''' Collects lines by name and direction flag; On Error Resume Next in each method means a runtime
''' error only skips the failing statement, so state can be left partly updated rather than an
''' exception reaching the caller.
''' </summary>
Public Class AuPz
    Public pz As String = ""
    ''' <summary>
    ''' Maps a row index to the flag of the first line added for that row; later lines with the same
    ''' row index leave the entry unchanged.
    ''' </summary>
    Public dirDic As New Dictionary(Of Long, Boolean)
    ''' <summary>
    ''' yiNameList and dirList are parallel: index k in both describes the k-th accepted line, and
    ''' GenRlt relies on them having equal length.
    ''' </summary>
    Public yiNameList As New List(Of String)
    Public dirList As New List(Of Boolean)
    ''' <summary>
    ''' Filled only by GenRlt: key True holds the names on the default side, key False the names on
    ''' the other side.
    ''' </summary>
    Public rltDic As New Dictionary(Of Boolean, String)
    ''' <summary>
    ''' Reset only by Clear, so the first line after Clear fixes which direction string counts as
    ''' True.
    ''' </summary>
    Private dirDefault As String = ""
    Public Sub Add(ByVal yiName As String, ByVal dir As String, ByVal money As Object, ByVal rowIndex As Long)
        On Error Resume Next
        If dir = "" Then Return
        If dirDefault = "" Then dirDefault = dir
        ' Example: first line "D" 100 sets the default; a later "C" 50 gives False, and "C" -50
        ' flips back to True, so a negative amount counts as the opposite direction.
        Dim isSameDir As Boolean = dir = dirDefault
        Dim tmpMoney As Double = 0
        If IsNumeric(money) Then tmpMoney = CDbl(money)
        If tmpMoney < 0 Then isSameDir = Not isSameDir
        yiNameList.Add(yiName)
        dirList.Add(isSameDir)
        If Not dirDic.ContainsKey(rowIndex) Then dirDic.Add(rowIndex, isSameDir)
    End Sub
    ''' <summary>
    ''' Must run before reusing the object for another entry, because GenRlt adds keys to rltDic and
    ''' dirDefault would otherwise keep the previous entry's direction.
    ''' </summary>
    Public Sub Clear()
        dirDic.Clear()
        yiNameList.Clear()
        dirList.Clear()
        rltDic.Clear()
        pz = ""
        dirDefault = ""
    End Sub

    ''' <summary>
    ''' Builds one distinct name set per flag, using dictionary keys only for de-duplication, then
    ''' joins each set with commas; a side with no names gets no rltDic key.
    ''' </summary>
    Public Sub GenRlt()
        On Error Resume Next
        Dim i As Long = 0
        Dim tmpYiName As String
        Dim tmpStr As String
        Dim dic1 As New Dictionary(Of String, Integer)
        Dim dic2 As New Dictionary(Of String, Integer)
        For i = 0 To yiNameList.Count - 1
            Dim tmpBoolDir As Boolean = dirList(i)
            tmpYiName = yiNameList(i)
            If tmpBoolDir Then
                If Not dic1.ContainsKey(tmpYiName) Then
                    dic1.Add(tmpYiName, 0)
                End If
            Else
                If Not dic2.ContainsKey(tmpYiName) Then
                    dic2.Add(tmpYiName, 0)
                End If
            End If
        Next

        Dim nameList As New List(Of String)
        If dic1.Count > 0 Then
            nameList.Clear()
            nameList = dic1.Keys.ToList
            tmpStr = ""
            For i = 0 To nameList.Count - 1
                If i = 0 Then
                    tmpStr = nameList(i)
                Else
                    tmpStr = tmpStr & "," & nameList(i)
                End If
            Next
            rltDic.Add(True, tmpStr)
        End If
        If dic2.Count > 0 Then
            nameList.Clear()
            nameList = dic2.Keys.ToList
            tmpStr = ""
            For i = 0 To nameList.Count - 1
                If i = 0 Then
                    tmpStr = nameList(i)
                Else
                    tmpStr = tmpStr & "," & nameList(i)
                End If
            Next
            rltDic.Add(False, tmpStr)
        End If
    End Sub
    ''' <summary>
    ''' Returns the joined names of the side opposite dirBool, or "" when that side is empty or
    ''' GenRlt has not run. Example: lines A (True) and B (False) give GetOpp(True) = "B".
    ''' </summary>
    Public Function GetOpp(ByVal dirBool As Boolean) As String
        On Error Resume Next
        Dim tmpRst As String = ""
        If dirBool Then
            If rltDic.ContainsKey(Not dirBool) Then
                tmpRst = rltDic.Item(Not dirBool)
            End If
        Else
            If rltDic.ContainsKey(Not dirBool) Then
                tmpRst = rltDic.Item(Not dirBool)
            End If
        End If
        Return tmpRst
    End Function
End Class

''' <summary>
''' Same grouping as AuPz, but the direction comes from two amount columns instead of a direction
''' string, so there is no default to remember.
''' </summary>
Public Class AuPzTwoCol
    Public pz As String = ""
    Public dirDic As New Dictionary(Of Long, Boolean)
    Public yiNameList As New List(Of String)
    Public dirList As New List(Of Boolean)
    Public rltDic As New Dictionary(Of Boolean, String)
    ''' <summary>
    ''' Skips a line when neither value is numeric or both amounts are zero.
    ''' </summary>
    Public Sub Add(ByVal yiName As String, ByVal jie As Object, ByVal dai As Object, ByVal rowIndex As Long)
        On Error Resume Next
        If jie Is Nothing And dai Is Nothing Then Return
        If Not IsNumeric(jie) And Not IsNumeric(dai) Then Return
        Dim jieMoney As Double = 0
        Dim daiMoney As Double = 0
        If IsNumeric(jie) Then jieMoney = CDbl(jie)
        If IsNumeric(dai) Then daiMoney = CDbl(dai)
        If jieMoney = 0 And daiMoney = 0 Then Return
        Dim isSameDir As Boolean = True
        ' A non-zero jie amount decides the flag even if dai is also non-zero. Example: jie 0, dai
        ' -50 gives True, the same as jie 50.
        If Not jieMoney = 0 Then
            isSameDir = IIf(jieMoney > 0, True, False)
        Else
            If Not daiMoney = 0 Then
                isSameDir = IIf(daiMoney > 0, False, True)
            End If
        End If
        yiNameList.Add(yiName)
        dirList.Add(isSameDir)
        If Not dirDic.ContainsKey(rowIndex) Then dirDic.Add(rowIndex, isSameDir)
    End Sub
    ''' <summary>
    ''' No direction default to reset here; it empties the lists and rltDic so GenRlt can add its
    ''' keys again.
    ''' </summary>
    Public Sub Clear()
        dirDic.Clear()
        yiNameList.Clear()
        dirList.Clear()
        rltDic.Clear()
        pz = ""
    End Sub
    ''' <summary>
    ''' Same grouping and joining as AuPz.GenRlt over this class's lists.
    ''' </summary>
    Public Sub GenRlt()
        On Error Resume Next
        Dim i As Long = 0
        Dim tmpYiName As String
        Dim tmpStr As String

        Dim dic1 As New Dictionary(Of String, Integer)
        Dim dic2 As New Dictionary(Of String, Integer)
        For i = 0 To yiNameList.Count - 1
            Dim tmpBoolDir As Boolean = dirList(i)
            tmpYiName = yiNameList(i)
            If tmpBoolDir Then
                If Not dic1.ContainsKey(tmpYiName) Then
                    dic1.Add(tmpYiName, 0)
                End If
            Else
                If Not dic2.ContainsKey(tmpYiName) Then
                    dic2.Add(tmpYiName, 0)
                End If
            End If
        Next

        Dim nameList As New List(Of String)
        If dic1.Count > 0 Then
            nameList.Clear()
            nameList = dic1.Keys.ToList
            tmpStr = ""
            For i = 0 To nameList.Count - 1
                If i = 0 Then
                    tmpStr = nameList(i)
                Else
                    tmpStr = tmpStr & "," & nameList(i)
                End If
            Next
            rltDic.Add(True, tmpStr)
        End If
        If dic2.Count > 0 Then
            nameList.Clear()
            nameList = dic2.Keys.ToList
            tmpStr = ""
            For i = 0 To nameList.Count - 1
                If i = 0 Then
                    tmpStr = nameList(i)
                Else
                    tmpStr = tmpStr & "," & nameList(i)
                End If
            Next
            rltDic.Add(False, tmpStr)
        End If
    End Sub
    Public Function GetOpp(ByVal dirBool As Boolean) As String
        On Error Resume Next
        Dim tmpRst As String = ""
        If dirBool Then
            If rltDic.ContainsKey(Not dirBool) Then
                tmpRst = rltDic.Item(Not dirBool)
            End If
        Else
            If rltDic.ContainsKey(Not dirBool) Then
                tmpRst = rltDic.Item(Not dirBool)
            End If
        End If
        Return tmpRst
    End Function
End Class

''' <summary>
''' One matched piece: the amount paired and the index in PzItemList and name of the line on the
''' other side.
''' </summary>
Public Class PzSplitItem
    Public targetIndex As Long = 0
    Public money As Double = 0
    Public oppyiName As String = ""
End Class
''' <summary>
''' One accepted line. money is its absolute amount, and direct is the side flag used for pairing.
''' </summary>
Public Class PzItem
    Public rowIndex As Long = 0
    Public yiName As String = ""
    Public direct As Boolean = False
    Public money As Double = 0
    ''' <summary>
    ''' Unpaired remainder, starting at money and reduced by GenRlt until it reaches 0.
    ''' </summary>
    Public curMoney As Double = 0
    Public splitList As New List(Of PzSplitItem)
    Public isInJieCol As Boolean = False
    Public isMoneyNegative As Boolean = False
End Class
''' <summary>
''' Pairs each line's amount with specific lines on the opposite side, recording both ends of each
''' pairing.
''' </summary>
Public Class AuPzTwoColExact
    Public pz As String = ""
    Public PzItemList As New List(Of PzItem)
    ''' <summary>
    ''' Set by GenRlt: True when every line is fully paired and has at least one split.
    ''' </summary>
    Public isCorrect As Boolean = False
    Public Sub Add(ByVal yiName As String, ByVal jie As Object, ByVal dai As Object, ByVal rowIndex As Long)
        On Error Resume Next
        If jie Is Nothing And dai Is Nothing Then Return
        If Not IsNumeric(jie) And Not IsNumeric(dai) Then Return
        Dim jieMoney As Double = 0
        Dim daiMoney As Double = 0
        If IsNumeric(jie) Then jieMoney = CDbl(jie)
        If IsNumeric(dai) Then daiMoney = CDbl(dai)
        If jieMoney = 0 And daiMoney = 0 Then Return
        Dim newItem As New PzItem
        Dim isSameDir As Boolean = True
        If Not jieMoney = 0 Then
            ' As in AuPzTwoCol, jie takes precedence; isMoneyNegative records the sign of
            ' whichever column decided the flag.
            isSameDir = IIf(jieMoney > 0, True, False)
            newItem.isInJieCol = True
            newItem.isMoneyNegative = IIf(jieMoney > 0, False, True)
        Else
            If Not daiMoney = 0 Then
                isSameDir = IIf(daiMoney > 0, False, True)
                newItem.isInJieCol = False
                newItem.isMoneyNegative = IIf(daiMoney > 0, False, True)
            End If
        End If
        newItem.rowIndex = rowIndex
        newItem.yiName = yiName
        newItem.direct = isSameDir
        ' Sums both absolute amounts, so a line with both columns filled carries their total while
        ' its flag comes from jie alone.
        newItem.money = System.Math.Abs(jieMoney) + System.Math.Abs(daiMoney)
        newItem.curMoney = newItem.money
        PzItemList.Add(newItem)
    End Sub
    Public Sub Clear()
        PzItemList.Clear()
        pz = ""
        isCorrect = False
    End Sub
    ''' <summary>
    ''' Greedy pairing in list order. Example: A True 100, B False 60, C False 40: A pairs 60 with B
    ''' (A left 40), then 40 with C (A left 0); B and C are already 0 when their turn comes, and
    ''' isCorrect becomes True.
    ''' </summary>
    Public Sub GenRlt()
        On Error Resume Next
        Dim i As Integer = 0
        Dim j As Integer = 0
        For i = 0 To PzItemList.Count - 1
            Dim curItem As PzItem = PzItemList(i)
            If curItem.curMoney = 0 Then Continue For
            For j = 0 To PzItemList.Count - 1
                If i = j Then Continue For
                Dim oppPzItem As PzItem = PzItemList(j)
                If oppPzItem.curMoney = 0 Then Continue For
                ' Stops pairing the current line once its remainder is used up by earlier partners
                ' in this inner loop.
                If curItem.curMoney = 0 Then Continue For
                If oppPzItem.direct = curItem.direct Then Continue For

                ' The branches pick the smaller remainder, so one side of each pair always drops
                ' to 0.
                Dim splitMoney As Double = 0
                If curItem.curMoney = oppPzItem.curMoney Then
                    splitMoney = curItem.curMoney
                ElseIf curItem.curMoney < oppPzItem.curMoney Then
                    splitMoney = curItem.curMoney
                ElseIf (curItem.curMoney > oppPzItem.curMoney) Then
                    splitMoney = oppPzItem.curMoney
                End If
                Dim tmpPzSplit As New PzSplitItem
                tmpPzSplit.money = splitMoney
                tmpPzSplit.targetIndex = j
                tmpPzSplit.oppyiName = oppPzItem.yiName
                curItem.splitList.Add(tmpPzSplit)
                ' Subtracting as Decimal avoids binary residues such as 0.3 - 0.1 not reaching 0.2
                ' exactly, which would leave a tiny remainder and fail the zero check below.
                curItem.curMoney = CDbl(CDec(curItem.curMoney) - CDec(splitMoney))

                Dim tmpPzSplit2 As New PzSplitItem
                tmpPzSplit2.money = splitMoney
                tmpPzSplit2.targetIndex = i
                tmpPzSplit2.oppyiName = curItem.yiName
                oppPzItem.splitList.Add(tmpPzSplit2)
                oppPzItem.curMoney = CDbl(CDec(oppPzItem.curMoney) - CDec(splitMoney))
            Next

        Next
        ' An empty list leaves isCorrect True, since the loop never runs.
        isCorrect = True
        For Each checkItem As PzItem In PzItemList
            If Not checkItem.curMoney = 0 Then
                isCorrect = False
                Exit For
            End If
            If Not checkItem.splitList.Count > 0 Then
                isCorrect = False
                Exit For
            End If
        Next
    End Sub

End Class
''' <summary>
''' Same pairing as AuPzTwoColExact, but direction comes from a direction string judged against the
''' first one seen, as in AuPz.
''' </summary>
Public Class AuPzExact
    Public pz As String = ""
    Public PzItemList As New List(Of PzItem)
    Public isCorrect As Boolean = False
    Private dirDefault As String = ""
    Public Sub Add(ByVal yiName As String, ByVal dir As String, ByVal money As Object, ByVal rowIndex As Long)
        On Error Resume Next
        If dir = "" Then Return
        If dirDefault = "" Then dirDefault = dir
        ' True means the same direction string as the first line after Clear; a negative amount
        ' flips it below.
        Dim isSameDir As Boolean = dir = dirDefault
        Dim tmpMoney As Double = 0
        ' Non-numeric money becomes 0, and a line of 0 is skipped, as in AuPzTwoColExact.
        If IsNumeric(money) Then tmpMoney = CDbl(money)
        If tmpMoney = 0 Then Return
        If tmpMoney < 0 Then isSameDir = Not isSameDir

        Dim newItem As New PzItem
        ' This class has no columns, so isInJieCol is always False and isMoneyNegative keeps only
        ' the sign.
        newItem.isMoneyNegative = IIf(tmpMoney > 0, False, True)
        newItem.isInJieCol = False
        newItem.rowIndex = rowIndex
        newItem.yiName = yiName
        newItem.direct = isSameDir
        newItem.money = System.Math.Abs(tmpMoney)
        newItem.curMoney = newItem.money
        PzItemList.Add(newItem)

    End Sub
    Public Sub Clear()
        PzItemList.Clear()
        pz = ""
        isCorrect = False
        dirDefault = ""
    End Sub
    ''' <summary>
    ''' Same greedy pairing and final check as AuPzTwoColExact.GenRlt, over lines built by this
    ''' class's Add.
    ''' </summary>
    Public Sub GenRlt()
        On Error Resume Next
        Dim i As Integer = 0
        Dim j As Integer = 0
        For i = 0 To PzItemList.Count - 1
            Dim curItem As PzItem = PzItemList(i)
            If curItem.curMoney = 0 Then Continue For
            For j = 0 To PzItemList.Count - 1
                If i = j Then Continue For
                Dim oppPzItem As PzItem = PzItemList(j)
                If oppPzItem.curMoney = 0 Then Continue For
                If curItem.curMoney = 0 Then Continue For
                If oppPzItem.direct = curItem.direct Then Continue For

                Dim splitMoney As Double = 0
                If curItem.curMoney = oppPzItem.curMoney Then
                    splitMoney = curItem.curMoney
                ElseIf curItem.curMoney < oppPzItem.curMoney Then
                    splitMoney = curItem.curMoney
                ElseIf (curItem.curMoney > oppPzItem.curMoney) Then
                    splitMoney = oppPzItem.curMoney
                End If
                Dim tmpPzSplit As New PzSplitItem
                tmpPzSplit.money = splitMoney
                tmpPzSplit.targetIndex = j
                tmpPzSplit.oppyiName = oppPzItem.yiName
                curItem.splitList.Add(tmpPzSplit)
                curItem.curMoney = CDbl(CDec(curItem.curMoney) - CDec(splitMoney))

                Dim tmpPzSplit2 As New PzSplitItem
                tmpPzSplit2.money = splitMoney
                tmpPzSplit2.targetIndex = i
                tmpPzSplit2.oppyiName = curItem.yiName
                oppPzItem.splitList.Add(tmpPzSplit2)
                oppPzItem.curMoney = CDbl(CDec(oppPzItem.curMoney) - CDec(splitMoney))
            Next

        Next
        isCorrect = True
        For Each checkItem As PzItem In PzItemList
            If Not checkItem.curMoney = 0 Then
                isCorrect = False
                Exit For
            End If
            If Not checkItem.splitList.Count > 0 Then
                isCorrect = False
                Exit For
            End If
        Next
    End Sub

End Class
End Namespace
