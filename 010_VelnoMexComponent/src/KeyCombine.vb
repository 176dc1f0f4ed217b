Imports System.ComponentModel
Imports System.Windows.Forms
Imports VelnoMex.Constant

Public Class KeyCombine


    Public isControl As Boolean = False

    Public isAlt As Boolean = False

    Public isShift As Boolean = False

    ''' <summary>
    ''' Key code in Keys numbering. FromText leaves it 0 when the key text cannot be parsed.
    ''' </summary>
    Public nkey As Long = 0

    ''' <summary>
    ''' Alt=1, Ctrl=2 and Shift=4 are separate bits, so Ctrl+Shift gives 6.
    ''' </summary>
    Public Function GetFsModifoers() As Integer
        Dim fs As Integer = 0
        If isControl Then fs += 2
        If isShift Then fs += 4
        If isAlt Then fs += 1
        Return fs
    End Function

    ''' <summary>
    ''' Modifiers are always written in the order Ctrl, Shift, Alt. A key code outside the supported
    ''' ranges gives an empty key name, so the text ends with the separator.
    ''' </summary>
    Public Shared Function ToText(kc As KeyCombine) As String

        Dim txt As String = ""
        If kc.isControl Then txt &= "Ctrl" & Constant.VBCons.HotKeySeparator
        If kc.isShift Then txt &= "Shift" & Constant.VBCons.HotKeySeparator
        If kc.isAlt Then txt &= "Alt" & Constant.VBCons.HotKeySeparator
        Dim skey = GetKeyStr(kc.nkey)
        txt &= skey
        Return txt
    End Function

    Public Shared Function FromText(txt As String) As KeyCombine
        Dim kc As New KeyCombine
        If txt.Contains(Constant.VBCons.HotKeySeparator) Then
            Dim strArr = txt.Split("+")
            ' The last part is the key. For "Ctrl+Alt+F5" it is "F5", which GetNKey parses to
            ' Keys.F5 = 116.
            Dim str As String = strArr(strArr.Length - 1)
            kc.nkey = GetNKey(str)
            ' Modifiers are found by case-insensitive substring search anywhere in the text, not
            ' by position.
            If txt.ToUpper.IndexOf("CTRL") >= 0 Then kc.isControl = True
            If txt.ToUpper.IndexOf("SHIFT") >= 0 Then kc.isShift = True
            If txt.ToUpper.IndexOf("ALT") >= 0 Then kc.isAlt = True
        Else
            kc.nkey = GetNKey(txt)
        End If
        Return kc
    End Function

    Private Shared Function GetKeyStr(a As Integer) As String
        Dim s As String = ""
        If a >= 112 And a <= 123 Then
            s = "F" & (a - 112 + 1).ToString
        End If
        If a >= 65 And a <= 90 Then
            s = Microsoft.VisualBasic.Chr(a).ToString
        End If
        If a >= 48 And a <= 57 Then
            s = (a - 48).ToString
        End If
        If a = 27 Then
            s = "Esc"
        End If
        Return s
    End Function

    Private Shared Function GetNKey(a As String) As Integer
        ' If Enum.Parse fails, c stays Nothing and CInt(Nothing) gives 0, so unknown key text
        ' yields 0.
        On Error Resume Next
        a = If(a = "Esc", "Escape", a)
        ' Keys names digit keys D0–D9, so "5" becomes "D5" (53). Enum.Parse here is
        ' case-sensitive, so "a" fails while "A" parses to 65.
        If a.Length = 1 AndAlso Char.IsDigit(a(0)) Then a = "D" & a
        Dim c = System.Enum.Parse(GetType(System.Windows.Forms.Keys), a)
        Return CInt(c)
    End Function

    ''' <summary>
    ''' A valid key is a letter, digit, F-key or Esc. Letters and digits need at least one modifier,
    ''' Esc must have none, and F-keys are accepted either way. Ctrl+A and F5 pass; A alone and
    ''' Shift+Esc fail.
    ''' </summary>
    Public Shared Function IsValidKc(kc As KeyCombine) As Boolean
        Dim bModifier As Boolean = False
        If kc.isControl Or kc.isShift Or kc.isAlt Then bModifier = True
        ' And binds tighter than Or, so each lower/upper bound pair is tested together.
        If kc.nkey >= 65 And kc.nkey <= 90 Or
            kc.nkey >= 48 And kc.nkey <= 57 Or
            kc.nkey >= 112 And kc.nkey <= 123 Or
            kc.nkey = 27 Then
        Else
            Return False
        End If
        If kc.nkey >= 65 And kc.nkey <= 90 Then
            If Not bModifier Then Return False
        End If
        If kc.nkey >= 48 And kc.nkey <= 57 Then If Not bModifier Then Return False
        If kc.nkey = 27 Then If bModifier Then Return False
        Return True
    End Function

    Public Function IsValid() As Boolean
        Dim kc As New KeyCombine
        kc.isControl = Me.isControl
        kc.isAlt = Me.isAlt
        kc.isShift = Me.isShift
        kc.nkey = Me.nkey
        Return KeyCombine.IsValidKc(kc)
    End Function


    Public Function Clone() As KeyCombine
        Return CType(MemberwiseClone(), KeyCombine)
    End Function

    ''' <summary>
    ''' All four fields must match. kc must not be Nothing.
    ''' </summary>
    Public Function Equal(kc As KeyCombine) As Boolean
        If isAlt = kc.isAlt And isControl = kc.isControl And isShift = kc.isShift And nkey = kc.nkey Then Return True
        Return False
    End Function

End Class
