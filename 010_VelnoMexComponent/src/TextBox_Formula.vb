' Wraps a text box and a picker button into a formula field whose content is either literal text
' or an Excel expression, tracked by a flag. The button opens Excel's InputBox, stores the answer
' in A1 form and sets the flag, while typing by hand clears it. GetExp turns the content into an
' expression string, and the shared helpers evaluate such strings through GLB.xlApp to test for or
' extract a number.
Imports System.Runtime.InteropServices
Imports VelnoMex.Constant

Public Class TextBox_Formula
    ''' <summary>
    ''' True when the text came from the picker and is to be read as a formula rather than literal
    ''' text.
    ''' </summary>
    Private mIsExpression As Boolean = False
    Public Event ExpTextChanged(sender As Object, e As EventArgs)

    Private Const EM_SETCUEBANNER As Integer = &H1501

    <DllImport("user32.dll", CharSet:=CharSet.Unicode)>
    Private Shared Function SendMessage(
    ByVal hWnd As IntPtr, ByVal msg As Integer,
    ByVal wParam As IntPtr, ByVal lParam As String) _
    As IntPtr
    End Function

    Private _placeholderText As String = ""

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("文本框提示文字")>
    Public Property PlaceholderText As String
        Get
            Return _placeholderText
        End Get
        Set(value As String)
            _placeholderText = value
            ' The cue banner message needs a window handle, so before the handle exists the value
            ' is only stored and applied in the Load handler.
            If TextBox1.IsHandleCreated Then
                SendMessage(TextBox1.Handle, EM_SETCUEBANNER, IntPtr.Zero, value)
            End If
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub UserControl1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Names the inner text box after this control's position among its siblings, e.g. index 3
        ' gives TextBoxFormula_TextBox3.
        If Me.Parent IsNot Nothing AndAlso Me.Parent.Controls IsNot Nothing Then TextBox1.Name = "TextBoxFormula_TextBox" & Me.Parent.Controls.IndexOf(Me)
        If Not String.IsNullOrEmpty(_placeholderText) Then SendMessage(TextBox1.Handle, EM_SETCUEBANNER, IntPtr.Zero, _placeholderText)
    End Sub

    ''' <summary>
    ''' In literal mode, abc becomes "abc" and 12 stays 12 unless isOnlyToText asks for it quoted
    ''' too, while empty text stays empty. In expression mode the text is returned as is, with empty
    ''' text turned into a pair of quotes.
    ''' </summary>
    Public Function GetExp(Optional ByVal isOnlyToText As Boolean = False) As String
        On Error Resume Next
        GetExp = TextBox1.Text
        If mIsExpression = False Then
            If GetExp <> "" Then
                If IsNumeric(GetExp) = False Then
                    GetExp = """" & GetExp & """"
                Else
                    If isOnlyToText = True Then
                        GetExp = """" & GetExp & """"
                    Else

                    End If
                End If
            Else

            End If
        Else
            If GetExp = "" Then GetExp = """"""
        End If
    End Function

    ''' <summary>
    ''' 如果文本框指示的是数字，则取出其值
    ''' </summary>
    Public Function TryGetNumberValue(ByRef num As Double) As Boolean
        Return TryGetNumberValueByExp(GetExp(), num)
    End Function

    ''' <summary>
    ''' num is reset to 0 first and set only for a numeric string or an expression that Excel
    ''' evaluates to a number.
    ''' </summary>
    Public Shared Function TryGetNumberValueByExp(exp As String, ByRef num As Double) As Boolean
        On Error Resume Next
        num = 0
        If String.IsNullOrWhiteSpace(exp) Then Return False
        exp = exp.Trim

        If IsNumeric(exp) Then
            num = Convert.ToDouble(exp)
            Return True
        End If

        ' The = prefix makes Excel evaluate the text as a formula, so a quoted literal from GetExp
        ' yields text and fails the numeric test below.
        Dim result = GLB.xlApp.Evaluate("=" & exp)
        If result Is Nothing Then Return False
        ' A bare reference such as A1 evaluates to a Range, and only its top-left cell's value is
        ' used.
        If TypeName(result).ToLower = "range" Then
            result = DirectCast(result, Microsoft.Office.Interop.Excel.Range).Cells(1, 1).Value
        End If

        ' Results typed as Integer are rejected even though IsNumeric accepts them.
        If IsNumeric(result) AndAlso Not TypeOf result Is Integer Then
            num = Convert.ToDouble(result)
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function isNumberExp(ByVal s As String) As Boolean
        On Error Resume Next
        If s = "" Then Return False
        If IsNumeric(s) Then Return True
        Dim result = GLB.xlApp.Evaluate("=" & s)
        If TypeName(result).ToLower = "range" Then
            If IsNumeric(result.value) AndAlso Not TypeOf result.value Is Integer Then
                Return True
            Else
                Return False
            End If
        Else
            If IsNumeric(result) AndAlso Not TypeOf result Is Integer Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    Public Property myText As String
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    Public Property myIsExp As Boolean
        Get
            Return mIsExpression
        End Get
        Set(value As Boolean)
            mIsExpression = value
        End Set
    End Property

    Public Function ClearRange() As Boolean
        TextBox1.Text = ""
        Return True
    End Function

    Private Sub Textbox_t_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Pins the button to the right edge, e.g. a 200-pixel-wide control puts it at x 176.
        Button1.Location = New Point(Me.Width - 24, 1)
        Button1.Width = 23
        Button1.Height = 19
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        Dim myValue As String, s2 As String
        Dim inputResult
        s2 = TextBox1.Text
        If s2.Length > 0 Then s2 = "=" & TextBox1.Text


        ' The owning form is minimized so the worksheet can be reached while picking cells, and it
        ' is restored once the InputBox returns.
        If Me.FindForm IsNot Nothing Then
            Me.FindForm.Activate()
            Me.FindForm.WindowState = FormWindowState.Minimized
            If Me.FindForm.Modal Then Me.FindForm.Activate()

        End If

        inputResult = GLB.xlApp.InputBox("1.可选择单元格，如: =A1" & vbNewLine & vbNewLine & "2.可输入公式，如: =A1+2.5", "选择单元格，或输入公式（以等号开头）", s2, , , , , 0)
        If Me.FindForm IsNot Nothing Then Me.FindForm.WindowState = FormWindowState.Normal

        ' A Boolean result means the user cancelled, and the text, flag and event are then left
        ' untouched.
        If inputResult.GetType.Name = GetType(Boolean).Name Then
            myValue = ""
        Else
            myValue = inputResult.ToString

            If myValue.Length > 0 Then
            End If

            ' Converts the returned formula from R1C1 to A1 style with relative references, and
            ' falls back to the raw input if conversion gives an error.
            Dim formula As String = GLB.xlApp.ConvertFormula(myValue, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlR1C1, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1, Microsoft.Office.Interop.Excel.XlReferenceType.xlRelative)

            If IsError(formula) Then formula = myValue

            ' Drops the leading = so the box holds the bare expression, which the evaluators
            ' prefix again.
            If formula.Length > 0 Then formula = formula.Substring(1)
            TextBox1.Text = formula

            If myValue = "" Then
                mIsExpression = False
            Else
                mIsExpression = True
            End If

            RaiseEvent ExpTextChanged(sender, New EventArgs)
        End If
    End Sub

    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click

    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Typing turns the content back into literal text, so GetExp will quote it unless it is
        ' numeric.
        mIsExpression = False
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        On Error Resume Next
        ' Fires for every text change, including those made by the picker and by myText.
        RaiseEvent ExpTextChanged(sender, New EventArgs)
    End Sub
End Class
