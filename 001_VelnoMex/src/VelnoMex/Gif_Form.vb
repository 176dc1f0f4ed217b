' Displays a GIF tutorial whose file path is passed to the constructor. The Load handler then
' calls showGif to size the window to the picture and show it, and the FormClosed handler detaches
' and disposes that image.
Imports System.IO
''1.窗体用作软件帮助的Gif教程。
''2.窗体用于显示软件帮助文档内容；窗体的名称使用软件界面中的控件的标识-例如一个叫Tab1的Ribbon选项卡的名称使用FFTab1命名。按钮使用FFBtn1
Namespace VelnoMex
Partial Public Class Gif_Form
    '----------------------------------
    '参数定义
    '----------------------------------
    '对应路径
    Dim _gifPath As String = ""
    '----------------------------------
    '自定义函数
    '----------------------------------
#Region "自定义函数"

#Region "显示Gif"
    Sub showGif()
        ' If the file is missing, the form still opens but is empty, with its default title.
        If IO.File.Exists(_gifPath) Then
            Dim img As Image = Image.FromFile(_gifPath)
            ' These are the form's outer size, so the title bar and borders take part of the
            ' image's width and height.
            Me.Width = img.Width
            Me.Height = img.Height
            Me.PictureBox1.Image = img
            Me.Text = My.Resources.Langs.Gif演示 & _gifPath
        Else
            Me.PictureBox1.Image = Nothing
            Me.Text = "Gif_Form"
        End If

    End Sub
#End Region

#End Region

    '----------------------------------
    '窗体函数
    '----------------------------------
#Region "窗体函数"

#Region "窗体构造函数"
    Public Sub New(ByVal gifPath As String)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me._gifPath = gifPath
    End Sub
#End Region

#Region "窗体加载"
    Private Sub 窗体加载(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        showGif()

    End Sub
#End Region

#Region "窗体关闭"
    Private Sub 窗体关闭(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim img As Image = Me.PictureBox1.Image
        ' The picture box is cleared before Dispose so that it never keeps a reference to a
        ' disposed image.
        Me.PictureBox1.Image = Nothing
        If img IsNot Nothing Then img.Dispose()
    End Sub
#End Region

#End Region

End Class
End Namespace
