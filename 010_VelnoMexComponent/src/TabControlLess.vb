' A TabControl that handles one window message itself at run time, leaving it to the base in the
' designer, and that can block keyboard tab switching.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class TabControlLess
    Inherits TabControl

    ' Fields
    Private _userchangetab As Boolean = False

    ''' <summary>
    ''' 设置是否允许更改Tab
    ''' </summary>
    Public Property UserChangeTab As Boolean
        Get
            Return Me._userchangetab
        End Get
        Set(ByVal value As Boolean)
            Me._userchangetab = value
        End Set
    End Property

    ''' <summary>
    ''' 运行时隐藏选项卡标题
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)

        ' Outside design mode, this message gets result 1 and is not passed to the base.
        If ((m.Msg = &H1328) AndAlso Not MyBase.DesignMode) Then
            m.Result = CType(1, IntPtr)
        Else
            MyBase.WndProc(m)
        End If

    End Sub

    ''' <summary>
    ''' 不允许通过快捷键切换Tab
    ''' </summary>
    ''' <param name="e">Keyboard event argument</param>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        ' Ctrl+Tab, with or without Shift, is swallowed unless UserChangeTab is set; returning
        ' early also skips the base handler and the KeyDown event.
        If e.Control AndAlso e.KeyCode = Keys.Tab Then
            If Not UserChangeTab Then Return
        End If
        MyBase.OnKeyDown(e)
    End Sub
End Class
