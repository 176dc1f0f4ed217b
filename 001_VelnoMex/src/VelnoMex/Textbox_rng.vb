' A user control pairs a text box holding an Excel address with a button that minimizes the host
' form and opens Excel's range-picking InputBox. The picked range, its address and its worksheet
' are kept together in private fields, and SetRange, Init, ClearRange and Clear each write all
' three. Only Init, Clear and the picker raise RangeChanged. GetRange rereads the text box rather
' than the stored range, resolving the address on the remembered sheet or else on the active
' sheet.
Imports Microsoft.Office.Interop
Imports System.Windows.Forms

Namespace VelnoMex
Public Class Textbox_rng
    Public Event RangeChanged(ByVal sender As Object, ByVal e As EventArgs)
    Private myRng As Excel.Range = Nothing
    Private Sht As Excel.Worksheet = Nothing
    Private _myPromp As String = "请选择范围"
    Private _myTitle As String = "选择范围"

    Public Function GetRange() As Excel.Range
        On Error Resume Next
        If Me.TextBox1.Text.Trim.Length = 0 Then Return Nothing
        ' With no remembered sheet, for example after a typed address or a clear, the text
        ' resolves against whatever sheet is active.
        If Sht Is Nothing Then Return AddInGlobals.AddInState._excelApp.ActiveSheet.Range(Me.TextBox1.Text.Trim)
        Dim r As Excel.Range = Sht.Range(Me.TextBox1.Text.Trim)
        ' Under On Error Resume Next a failing Sht.Range leaves r as Nothing, so the active sheet
        ' is tried next.
        If r Is Nothing Then r = AddInGlobals.AddInState._excelApp.ActiveSheet.Range(Me.TextBox1.Text.Trim)
        Return r
    End Function
    Public Function ClearRange() As Boolean
        myRng = Nothing
        Me.TextBox1.Text = ""
        Sht = Nothing
        Return True
    End Function
    Public Function SetRange(ByVal r As Excel.Range)
        On Error Resume Next
        If Not r Is Nothing Then
            myRng = r
            ' Dollar signs are stripped, so $A$1:$B$3 is shown as A1:B3.
            Me.TextBox1.Text = myRng.Address.Replace("$", "")
            Sht = myRng.Worksheet
        Else
            myRng = Nothing
            Me.TextBox1.Text = ""
            Sht = Nothing
        End If

    End Function
    Property myPromp() As String
        Get
            Return _myPromp
        End Get
        Set(ByVal value As String)
            _myPromp = value
        End Set
    End Property
    Property myTitle() As String
        Get
            Return _myTitle
        End Get
        Set(ByVal value As String)
            _myTitle = value
        End Set
    End Property
    Private Sub Textbox_rng_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Public Sub Init(ByVal r As Excel.Range)
        On Error Resume Next
        If Not r Is Nothing Then
            myRng = r
            Me.TextBox1.Text = myRng.Address.Replace("$", "")
            Sht = myRng.Worksheet
            RaiseEvent RangeChanged(Nothing, New System.EventArgs)
        End If
    End Sub
    Public Sub Clear()

        On Error Resume Next
        myRng = Nothing
        Me.TextBox1.Text = ""
        Sht = Nothing
        RaiseEvent RangeChanged(Nothing, New System.EventArgs)
    End Sub
    Private Sub Textbox_rng_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the button pinned 24 pixels from the right edge whenever the control is resized.
        Me.Button1.Location = New System.Drawing.Point(Me.Width - 24, 1)
        Me.Button1.Width = 23
        Me.Button1.Height = 19

    End Sub
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next

        Dim sEnter As String = Me.TextBox1.Text
        If sEnter.Length > 0 Then
            ' Text starting with "=" is converted to an absolute A1 reference so it can serve as
            ' the InputBox default.
            If sEnter.ToUpper.Substring(0, 1) = "=" Then
                Dim Temp As String = AddInGlobals.AddInState._excelApp.ConvertFormula(sEnter, Excel.XlReferenceStyle.xlA1, Excel.XlReferenceStyle.xlA1, Excel.XlReferenceType.xlAbsolute)
                If Not IsError(Temp) Then
                    sEnter = Temp
                End If
            End If
        End If
        ' The form is minimized so the Excel window can be used while picking, and it is restored
        ' afterwards.
        Me.FindForm.WindowState = FormWindowState.Minimized
        AddInGlobals.AddInState._excelApp.Visible = True
        ' Type 8 asks InputBox for a Range; if no range comes back, myRng stays Nothing and the
        ' handler exits with the previous state kept.
        Dim myRng As Excel.Range = AddInGlobals.AddInState._excelApp.InputBox(_myPromp, _myTitle, sEnter, , , , , 8)
        Me.FindForm.WindowState = FormWindowState.Normal
        If myRng Is Nothing Then Exit Sub
        Me.myRng = myRng

        Me.TextBox1.Text = Me.myRng.Address.Replace("$", "")
        Me.Sht = Me.myRng.Worksheet
        RaiseEvent RangeChanged(sender, New System.EventArgs)
    End Sub
    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        ' Clicking the text box also opens the picker, so RangeChanged then receives Nothing as
        ' its sender.
        Button1_Click(Nothing, System.EventArgs.Empty)
    End Sub
End Class
End Namespace
