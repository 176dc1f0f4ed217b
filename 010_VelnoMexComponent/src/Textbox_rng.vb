' A user control that pairs a text box with a button for picking an Excel range and shows the
' picked range's address in the chosen address style. Init, SetRange and the button's picker each
' store the range, or only its top-left cell when AllowOneCell is set. They also remember its
' worksheet and write the formatted address; Init and the picker raise RangeChanged, but SetRange
' does not. GetRange works back from the text, resolving it on the remembered sheet or on the
' active sheet. ClearRange and SetRange with Nothing reset the range, sheet and text together.
Option Explicit On
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant

Public Class Textbox_rng
    Private Range0 As Excel.Range = Nothing
    Private Sheet0 As Excel.Worksheet = Nothing
    Public Event RangeChanged(sender As Object, e As EventArgs)
    Private _Prompt As String = "选择单元格"
    Private _Title As String = "选择单元格"
    Private _AddressStyle As RangeAddressStyle = RangeAddressStyle.Range
    Private _AllowOneCell As Boolean = False

    ''' <summary>
    ''' 初始化范围
    ''' </summary>
    ''' <param name="r"></param>
    Public Sub Init(r As Excel.Range)
        On Error Resume Next
        If r IsNot Nothing Then
            ' With AllowOneCell set, a selection such as B2:D5 is reduced to B2.
            Range0 = If(_AllowOneCell, r.Cells(1, 1), r)
            Sheet0 = Range0.Worksheet
            TextBox1.Text = RngAddress(Range0)
            RaiseEvent RangeChanged(Me, New EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' 获取范围
    ''' </summary>
    ''' <returns></returns>
    Public Function GetRange() As Excel.Range
        On Error Resume Next
        If TextBox1.Text.Trim().Length = 0 Then
            Return Nothing
        End If
        Dim tmp As String = TextBox1.Text.Trim()
        ' Any workbook or sheet prefix is cut at the "!": "Sheet1!B2" has "!" at index 6, so
        ' Substring(7) leaves "B2". Text without "!" gives IndexOf -1, and Substring(0) keeps it
        ' whole.
        If _AddressStyle <> RangeAddressStyle.Range Then
            tmp = tmp.Substring(tmp.IndexOf("!") + 1)
        End If
        If Sheet0 Is Nothing Then
            Return GLB.xlApp.ActiveSheet.Range(tmp)
        Else
            ' Under On Error Resume Next, a failed lookup leaves r as Nothing, so the address is
            ' retried on the active sheet.
            Dim r As Excel.Range = Sheet0.Range(tmp)
            If r Is Nothing Then
                Return GLB.xlApp.ActiveSheet.Range(tmp)
            Else
                Return r
            End If
        End If
    End Function
    ''' <summary>
    ''' 清除选中
    ''' </summary>
    ''' <returns></returns>
    Public Function ClearRange() As Boolean
        Range0 = Nothing
        TextBox1.Text = ""
        Sheet0 = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Updates the range, sheet and text like Init but raises no RangeChanged; a Nothing argument
    ''' clears all three.
    ''' </summary>
    Public Function SetRange(r As Excel.Range)
        On Error Resume Next
        If r IsNot Nothing Then
            Range0 = If(_AllowOneCell, r.Cells(1, 1), r)
            Sheet0 = Range0.Worksheet
            TextBox1.Text = RngAddress(Range0)
        Else
            Range0 = Nothing
            TextBox1.Text = ""
            Sheet0 = Nothing
        End If
    End Function

    Public Overrides Property Text As String
        Get
            Return TextBox1.Text
        End Get
        Set(value As String)
            TextBox1.Text = value
        End Set
    End Property

    Public Sub SetMaxLength(ByVal n As Integer)
        TextBox1.MaxLength = n
    End Sub

    Private Function RngAddress(ByVal a As Excel.Range) As String
        If a Is Nothing Then Return ""
        ' Passing False, False gives relative A1 text without dollar signs, e.g. "B2:D5".
        Dim str As String = a.Address(False, False, Excel.XlReferenceStyle.xlA1)
        Dim strRet As String = ""
        If _AddressStyle = RangeAddressStyle.Range Then
            strRet = str
        ElseIf _AddressStyle = RangeAddressStyle.WsRange Then
            ' Uses Sheet0 rather than the range's own sheet, so callers set Sheet0 before
            ' formatting.
            strRet = Sheet0.Name & "!" & str
        ElseIf _AddressStyle = RangeAddressStyle.WbWsRange Then
            ' The workbook is the worksheet's Parent, giving text such as
            ' "[Book1.xlsx]Sheet1!B2:D5".
            Dim wb As Excel.Workbook = a.Worksheet.Parent
            strRet = "[" & wb.Name & "]" & Sheet0.Name & "!" & str
        Else
            strRet = str
        End If
        Return strRet
    End Function

    ''' <summary>
    ''' 提示信息
    ''' </summary>
    ''' <returns></returns>
    Public Property Prompt() As String
        Get
            Return _Prompt
        End Get
        Set(value As String)
            _Prompt = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = value
        End Set
    End Property

    Public Property AddressStyle As RangeAddressStyle
        Get
            Return _AddressStyle
        End Get
        Set(value As RangeAddressStyle)
            _AddressStyle = value
        End Set
    End Property

    Public Property AllowOneCell As Boolean
        Get
            Return _AllowOneCell
        End Get
        Set(value As Boolean)
            _AllowOneCell = value
        End Set
    End Property

    Private Sub Textbox_rng_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        reDrawLocation()
        '图片大小，缩放处理
        Select Case DpiSetting.DPIMode
            ' DPIMode is a percentage; any value not listed uses the 200 image.
            Case 100
                Me.Button1.Image = My.Resources.System_Img._100
            Case 125
                Me.Button1.Image = My.Resources.System_Img._125
            Case 150
                Me.Button1.Image = My.Resources.System_Img._150
            Case 175
                Me.Button1.Image = My.Resources.System_Img._175
            Case 200
                Me.Button1.Image = My.Resources.System_Img._200
            Case Else
                Me.Button1.Image = My.Resources.System_Img._200
        End Select

    End Sub

    Private Sub reDrawLocation()
        ' The button is 23 pixels wide at 100 percent; at 150, 34.5 rounds to 34 under CInt's
        ' round-half-to-even. It is 2 pixels shorter than the text box and inset 1 pixel from the
        ' right, so it sits inside the box's edge.
        Me.Button1.Width = CInt(23 * DpiSetting.DPIMode / 100)
        Me.Button1.Height = Me.TextBox1.Height - 2
        Me.Button1.Location = New Point(Me.Width - Me.Button1.Width - 1, 1)
    End Sub

    Private Sub Textbox_rng_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        reDrawLocation()
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim AddrTxt As String = Me.TextBox1.Text
        If AddrTxt.Length > 0 Then
            ' Only the text after "!" is offered to the picker. Text starting with "R" is passed
            ' through ConvertFormula, and the result is used unless it is an error value.
            If AddrTxt.IndexOf("!") >= 0 Then AddrTxt = AddrTxt.Substring(AddrTxt.IndexOf("!") + 1)
            If AddrTxt.ToUpper().Substring(0, 1) = "R" Then
                Dim addr As String = GLB.xlApp.ConvertFormula(AddrTxt, Excel.XlReferenceStyle.xlA1, Excel.XlReferenceStyle.xlA1, Excel.XlReferenceType.xlAbsolute)
                If Not IsError(addr) Then AddrTxt = addr
            End If
        End If
        Dim rng As Excel.Range
        ' The host form is minimized so the user can select cells in Excel, and it is restored on
        ' both the cancel and success paths.
        If Me.FindForm() IsNot Nothing Then
            Me.FindForm().WindowState = FormWindowState.Minimized
            If Me.FindForm().Modal Then Me.FindForm().Activate()
        End If
        ' Type 8 makes the input box return a Range. On cancel no range is assigned, so rng stays
        ' Nothing.
        rng = GLB.xlApp.InputBox(_Prompt, _Title, AddrTxt, Type:=8)
        If rng Is Nothing Then
            If Me.FindForm() IsNot Nothing Then Me.FindForm().WindowState = FormWindowState.Normal
            Exit Sub
        End If
        Range0 = If(_AllowOneCell, rng.Cells(1, 1), rng)
        Sheet0 = Range0.Worksheet
        TextBox1.Text = RngAddress(Range0)
        ' Selecting the range shows the user's choice in the worksheet.
        rng.Select()
        If Me.FindForm() IsNot Nothing Then
            Me.FindForm().WindowState = FormWindowState.Normal
        End If
        RaiseEvent RangeChanged(Me, New EventArgs())
    End Sub

    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click
        ' Clicking the text box opens the same picker as the button.
        Button1_Click(Me, EventArgs.Empty)
    End Sub
End Class
