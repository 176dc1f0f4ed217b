' A WinForms user control that pairs a text box with a button for entering an Excel cell
' reference, formula or literal. The button hides the host form and calls Excel's InputBox with
' type 0. It converts the result from R1C1 to A1 style, drops the leading equals sign and sets
' mIsExpression, while any keystroke clears that flag. GetExp then turns the text into a formula
' fragment. ExpTextChanged is raised on every text change and again after a button pick.
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel
Public Class TextBox_Formula


    ''' <summary>
    ''' True only after a pick through the button's InputBox; typing in the box resets it.
    ''' </summary>
    Dim mIsExpression As Boolean = False

    Public Event ExpTextChanged(sender As Object, e As EventArgs)

    Private Sub UserControl1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '控件名称与顺序一致
        If Not Me.Parent Is Nothing Then
            If Not Me.Parent.Controls Is Nothing Then
                TextBox1.Name = "TextBoxFormula_TextBox" & Me.Parent.Controls.IndexOf(Me)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Examples: literal abc gives "abc" in quotes; literal 12 stays 12, or becomes "12" when
    ''' isOnlyToText is set; an empty expression gives a pair of quotes, while an empty literal
    ''' stays empty.
    ''' </summary>
    Public Function GetExp(Optional ByVal isOnlyToText As Boolean = False) As String
        On Error Resume Next
        GetExp = TextBox1.Text

        If mIsExpression = False Then
            '非公式 ，加上双引号，将其变为文本 
            If GetExp <> "" Then
                If Not IsNumeric(GetExp) Then
                    GetExp = """" & GetExp & """"
                Else
                    '是数字，也有可能是文本型数字，要区分
                    If isOnlyToText Then
                        GetExp = """" & GetExp & """"
                    End If
                End If
            End If
        Else
            '是公式
            If GetExp = "" Then
                GetExp = """"""
            End If
        End If

    End Function

    '辅助工具，判断一个表达式，是否为数字
    Shared Function isNumberExp(ByVal s As String) As Boolean
        'S 可能为 "" 空？ 
        On Error Resume Next
        If s = "" Then
            isNumberExp = False
            Exit Function
        End If


        ' Plain numbers need no Excel call; anything else is evaluated by the Excel application as
        ' a formula.
        If IsNumeric(s) Then
            isNumberExp = True
        Else
            '公式 ，区分： range或 标量
            Dim evalResult = GLB.xlApp.Evaluate("=" & s)

            ' A reference such as A1 evaluates to a Range, so the cell's value is tested instead
            ' of the object.
            If (TypeName(evalResult)).ToLower = "range" Then

                ' Values typed Integer are excluded, so only other numeric types, such as Double,
                ' count as numbers.
                If IsNumeric(evalResult.value) AndAlso Not TypeOf evalResult.value Is Integer Then
                    '11 22
                    isNumberExp = True
                Else
                    '"" ""
                End If

            Else
                If IsNumeric(evalResult) AndAlso Not TypeOf evalResult Is Integer Then
                    '11 22
                    isNumberExp = True
                Else
                    '"" ""
                End If


            End If

        End If

    End Function
    Property myText() As String
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    Property myIsExp() As Boolean
        Get
            Return mIsExpression
        End Get
        Set(ByVal value As Boolean)
            mIsExpression = value
        End Set
    End Property


    Public Function ClearRange() As Boolean
        TextBox1.Text = ""
        Return True
    End Function


    Private Sub Textbox_t_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the button pinned to the right edge at a fixed 23 by 19 size, whatever the
        ' control's width.
        Button1.Location = New System.Drawing.Point(Me.Width - 24, 1)
        Button1.Width = 23
        Button1.Height = 19
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim exp2 As String
        Dim exp_str As String
        exp_str = TextBox1.Text
        ' Prefixing "=" lets the InputBox show the current text as a formula; empty text stays
        ' empty.
        If exp_str.Length > 0 Then
            exp_str = "=" & TextBox1.Text
        End If

        ' Minimizing the host form uncovers the worksheet so cells can be picked; a modal form is
        ' activated again.
        If Not Me.FindForm() Is Nothing Then
            Me.FindForm().Activate()
            Me.FindForm().WindowState = FormWindowState.Minimized
            If Me.FindForm().Modal Then
                Me.FindForm().Activate()
            End If
        End If

        Dim exp = GLB.xlApp.InputBox("1.可选择单元格，如: =A1" & vbCrLf & vbCrLf & "2.可输入公式，如: =A1+2.5",
                                 "选择单元格，或输入公式（以等号开头）", exp_str, , , , , 0)

        If Not Me.FindForm() Is Nothing Then
            Me.FindForm().WindowState = FormWindowState.Normal
        End If

        ' Cancelling the InputBox returns False, which leaves the text and flag unchanged and
        ' raises no event.
        If exp.GetType.Name = GetType(Boolean).Name Then
            exp2 = ""
        Else
            exp2 = exp.ToString

            Dim converted As String = GLB.xlApp.ConvertFormula(exp2, Excel.XlReferenceStyle.xlR1C1, Excel.XlReferenceStyle.xlA1, Excel.XlReferenceType.xlRelative)
            If IsError(converted) Then
                converted = exp2
            End If
            If converted.Length > 0 Then
                ' Drops the first character, the leading "=", so =A1 is stored as A1.
                converted = converted.Substring(1)
            End If

            ' Setting Text fires TextChanged while mIsExpression still holds its previous value.
            TextBox1.Text = converted

            If exp2 = "" Then
                mIsExpression = False
            Else
                mIsExpression = True
            End If

            '激发更新，用于一个单元格多通道，在表DLL里更新
            RaiseEvent ExpTextChanged(sender, New System.EventArgs())

        End If


    End Sub

    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click

    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Any typed key marks the content as a literal, so GetExp will quote non-numeric text.
        mIsExpression = False
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

        On Error Resume Next
        '激发更新，这里需要用户自行处理内容
        RaiseEvent ExpTextChanged(sender, New System.EventArgs())

    End Sub

End Class
