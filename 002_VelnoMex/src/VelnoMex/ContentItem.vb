' Shows one exchange as a block that sizes itself. Setting Thought or Reply stores the value and
' rebuilds the rich text box's text. It then measures that text to set the height of the box and
' then of the control itself. RequestID is only stored and never changes the display.
Namespace VelnoMex
Public Class ContentItem

    Private _RequestID As String = ""
    Private _Thought As String = ""
    Private _Reply As String = ""

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' 请求ID
    ''' </summary>
    ''' <returns></returns>
    Public Property RequestID As String
        Get
            Return _RequestID
        End Get
        Set(value As String)
            _RequestID = value
        End Set
    End Property
    ''' <summary>
    ''' 思考
    ''' </summary>
    ''' <returns></returns>
    Public Property Thought As String
        Get
            Return _Thought
        End Get
        Set(value As String)
            _Thought = value
            ' Each assignment redraws, so setting Thought and then Reply measures and resizes
            ' twice.
            IniControl()
        End Set
    End Property

    ''' <summary>
    ''' 回答
    ''' </summary>
    ''' <returns></returns>
    Public Property Reply As String
        Get
            Return _Reply
        End Get
        Set(value As String)
            _Reply = value
            IniControl()
        End Set
    End Property

    Private Sub IniControl()
        Dim str As String = ""
        ' Until Reply is non-empty, only the labelled thought line is shown. After that, both
        ' labelled lines appear, separated by a line break.
        If String.IsNullOrEmpty(Reply) Then
            str = "思考: " & Thought
        Else
            str = "思考: " & Thought & vbCrLf & "回答: " & Reply
        End If
        rtb1.Text = str
        SetRichTextBoxHeightByCalculating(rtb1)
        ' Keeps 10 pixels below the box, so a 60-pixel box gives a 70-pixel item.
        Me.Height = rtb1.Height + 10


    End Sub



    ''' <summary>
    ''' 获取文本所占空间，调整rtb高度
    ''' </summary>
    ''' <param name="rtb"></param>
    Private Sub SetRichTextBoxHeightByCalculating(ByVal rtb As RichTextBox)
        ' 使用 Graphics 对象测量文本的高度
        Using g As Graphics = rtb.CreateGraphics()
            ' Passing the box width makes the text wrap, so the measured height grows with the
            ' number of wrapped lines.
            Dim measuredSize As SizeF = g.MeasureString(rtb.Text, rtb.Font, rtb.Width)
            ' Rounds up, so a height such as 37.2 becomes 38 and the last line is not clipped.
            Dim newHeight As Integer = Math.Ceiling(measuredSize.Height)

            ' 如果需要，考虑添加一些额外空间用于边框和内边距
            newHeight += rtb.Margin.Vertical

            rtb.Height = newHeight
        End Using
    End Sub

End Class
End Namespace
