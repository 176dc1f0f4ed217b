Imports System.Windows.Forms
Namespace VelnoMex
''' <summary>
''' A reusable modal prompt with two or three captioned buttons. ShowDlg clears the previous choice,
''' has ResetControls apply the title, prompt and captions, then shows the form modally. Each click
''' handler stores its button number in m_Select and closes the dialog, so the caller reads m_Select
''' after ShowDlg returns. m_Button2Shifted carries layout state between calls.
''' </summary>
Public Class CustomMessageBox
    ''' <summary>
    ''' Holds 1, 2 or 3 for the clicked button and stays 0 until one is clicked.
    ''' </summary>
    Public m_Select As Integer = 0
    ''' <summary>
    ''' True while Button2 sits 70 pixels right of its designed spot, so repeated calls shift it at
    ''' most once.
    ''' </summary>
    Private m_Button2Shifted As Boolean = False
    Private Sub CustomMessageBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Every button returns OK, so read m_Select to learn which was pressed.
    ''' </summary>
    Public Function ShowDlg(ByVal title As String, ByVal prompt As String, ByVal btn1 As String, ByVal btn2 As String, Optional ByVal btn3 As String = "") As Object
        ' If the form is closed without a button click, m_Select stays 0.
        Me.m_Select = 0
        ResetControls(title, prompt, btn1, btn2, btn3)
        Return Me.ShowDialog()
    End Function
    Public Sub ResetControls(ByVal title As String, ByVal prompt As String, ByVal btn1 As String, ByVal btn2 As String, Optional ByVal btn3 As String = "")
        Me.Text = title
        Me.Label1.Text = prompt
        Me.Button1.Text = btn1
        Me.Button2.Text = btn2
        Me.Button3.Text = btn3
        ' An empty third caption hides Button3 and shifts Button2 right 70 pixels, e.g. X 120
        ' becomes 190.
        If btn3 = "" Then
            Me.Button3.Visible = False
            If Not m_Button2Shifted Then
                Me.Button2.Location = New Point(Me.Button2.Location.X + 70, Me.Button2.Location.Y)
                m_Button2Shifted = True
            End If
        Else
            Me.Button3.Visible = True
            ' Moves Button2 back 70 pixels, e.g. X 190 returns to 120, once a third caption is
            ' supplied again.
            If m_Button2Shifted Then
                Me.Button2.Location = New Point(Me.Button2.Location.X - 70, Me.Button2.Location.Y)
                m_Button2Shifted = False
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.m_Select = 1
        ' Setting DialogResult on a modal form closes it, and ShowDialog returns OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.m_Select = 2
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.m_Select = 3
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
