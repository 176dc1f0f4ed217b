Imports VelnoMex.Component

Namespace VelnoMex
Partial Public Class GetTargetText_Form
    Inherits VelnoMex.Component.MyForm

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Private SourceFileExt_Str As String = "源文件|*.txt;*.doc;*.docx;*.xls;*.xlsx"
    Private SelectSourceFile_Str As String = "选择源文件"
    Private TargetFileExt_Str As String = "目标文件（vbs）|*.vbs"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only when disposing is true, never during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures base disposal still runs even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
