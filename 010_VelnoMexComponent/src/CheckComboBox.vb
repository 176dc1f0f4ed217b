' Turns a combo box into a multi-select list whose items are drawn with check boxes and whose text
' shows the checked items joined by a separator. Check flags live in an array that is kept
' parallel to Items by position, and loadChecks resizes it lazily whenever it is missing or too
' short. The window procedure intercepts three specific message patterns: one makes sure the array
' exists, one controls whether the control's own text can be edited, and one toggles the selected
' item's check and rebuilds the text. Every change made through SetItemsChecks raises
' AnyCheckedChanged.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class CheckComboBox
    Inherits System.Windows.Forms.ComboBox

    Public Event AnyCheckedChanged(ByVal sender As Object,
                                      ByVal e As CheckComboBoxEvenArgs)


    ''' <summary>
    ''' Holds one flag per item, matched by index; Array.Resize keeps the existing flags and either
    ''' truncates the array or pads it with False.
    ''' </summary>
    Private bChecks() As Boolean
    Private bCheckBoxes As Boolean = True
    Private bItemSeparator As Char = ","
    Private mGridColor As Color = Color.White
    Private mAllowEditable As Boolean = False

    Public Sub New()
        ' Owner drawing is what routes item painting through OnDrawItem below.
        Me.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    End Sub

    ' 检查某项
    Public Function GetItemsChecks(ByVal xIndex As Integer) As Boolean
        If bChecks Is Nothing Then loadChecks()
        ' Growing the array here covers items added after it was sized, and existing flags keep
        ' their positions.
        If xIndex > bChecks.Count() - 1 Then loadChecks()
        Return bChecks(xIndex)
    End Function
    Public Sub SetItemsChecks(ByVal xIndex As Integer, ByVal value As Boolean)
        If bChecks Is Nothing Then loadChecks()
        bChecks(xIndex) = value
        ' The event is raised on every call, even when the value is unchanged.
        RaiseEvent AnyCheckedChanged(Me, New CheckComboBoxEvenArgs() With {
                                .Index = xIndex,
                                .value = value
                                        })
    End Sub
    Public Property CheckBoxes() As Boolean
        Get
            Return bCheckBoxes
        End Get
        Set(ByVal value As Boolean)
            bCheckBoxes = value
        End Set
    End Property
    <Category("CheckComboBox Properties"), Description("勾选项之间的分隔符")>
    Public Property ItemSeparator() As Char
        Get
            Return bItemSeparator
        End Get
        Set(ByVal value As Char)
            bItemSeparator = value
        End Set
    End Property
    <Category("CheckComboBox Properties"), Description("选项背景颜色的交替色")>
    Public Property GridColor() As Color
        Get
            Return mGridColor
        End Get
        Set(ByVal value As Color)
            mGridColor = value
        End Set
    End Property
    Public Property AllowerUserEditable() As Boolean
        Get
            Return mAllowEditable
        End Get
        Set(ByVal value As Boolean)
            mAllowEditable = value
        End Set
    End Property
    Public Sub _RefreshItems()
        MyBase.RefreshItems()
    End Sub
    Public Sub _RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Dim numberSpace As Integer = 0
        Dim p As System.Drawing.Pen = Nothing
        Dim dashStelves As Single = Nothing
        Dim value As String = Nothing
        Dim font As Font = Nothing
        Dim backColor As Color = Nothing
        Dim shade As VisualStyles.CheckBoxState = Nothing

        If e.Index < 0 Then
            MyBase.OnDrawItem(e)
            Return
        End If

        ' The selected item keeps the system highlight, and every other item is painted in
        ' GridColor.
        If e.Index = Me.SelectedIndex Then
            e.DrawBackground()
        Else
            Using myBrush As Drawing.SolidBrush = New Drawing.SolidBrush(GridColor)
                e.Graphics.FillRectangle(myBrush, e.Bounds)
            End Using
        End If

        If bCheckBoxes Then
            ' A highlighted background selects the hot variants of the check box state.
            If e.BackColor = SystemColors.Highlight Then
                If Me.GetItemsChecks(e.Index) Then
                    shade = VisualStyles.CheckBoxState.CheckedHot
                Else
                    shade = VisualStyles.CheckBoxState.UncheckedHot
                End If
            Else
                If Me.GetItemsChecks(e.Index) Then
                    shade = VisualStyles.CheckBoxState.CheckedNormal
                Else
                    shade = VisualStyles.CheckBoxState.UncheckedNormal
                End If
            End If

            numberSpace = Me.FontHeight
            p = New System.Drawing.Pen(Color.Black, 1)
            p.DashStyle = Drawing2D.DashStyle.Dot
            p.Dispose()
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(e.Bounds.X, e.Bounds.Y + 1), e.Bounds, "", Me.Font, False, shade)
        End If

        Using textBrush As New System.Drawing.SolidBrush(e.ForeColor)
            ' The text starts 16 pixels right of the item bounds so that it clears the check box
            ' drawn at the left edge.
            e.Graphics.DrawString(Me.Items(e.Index).ToString(), Me.Font, textBrush, e.Bounds.Left + 16, e.Bounds.Top + 1)
        End Using

        ' ms stuff
        MyBase.OnDrawItem(e)

    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Makes sure the check array exists before the base control handles this message.
        If m.Msg = &H143 And m.WParam = CType(0, IntPtr) Then
            If bChecks Is Nothing Then loadChecks()
            MyBase.WndProc(m)
            Exit Sub
        End If

        ' This test compares the high word of wParam. The base handler runs only when user editing
        ' is allowed, but the text is overwritten with the checked list either way.
        If m.Msg = &H2111 And m.WParam.ToInt64 >> 16 = &H5 Then
            ' 允许手动输入
            If mAllowEditable Then
                MyBase.WndProc(m)
            End If
            Me.Text = GetCheckedText()
            Exit Sub
        End If

        If m.Msg = &H111 And m.WParam = CType(&H103E8, IntPtr) Then
            If Not Me.bCheckBoxes Then
                MyBase.WndProc(m)
                Exit Sub
            End If

            ' Sends a fixed sequence of messages to the control's own handle before the check is
            ' toggled.
            SendMessage(Me.Handle, &H2111, &H907C6, CType(&H1A0714, IntPtr))
            SendMessage(Me.Handle, &H2111, &H107C6, CType(&H1A0714, IntPtr))
            SendMessage(Me.Handle, &H147, 0, CType(0, IntPtr))
            SendMessage(Me.Handle, &H202, 0, CType(&HB0074, IntPtr))

            '' If you click above the combobox in the items, SelectedIndex = -1. 
            '' That should be handled, so when you do shift/control click: 

            If (Me.SelectedIndex > -1) Then
                ' Flips the selected item's flag, which also raises AnyCheckedChanged.
                Me.SetItemsChecks(Me.SelectedIndex, Not Me.GetItemsChecks(Me.SelectedIndex))
            End If

            Me.Text = GetCheckedText()
            Exit Sub
        End If

        MyBase.WndProc(m)

    End Sub
    Private Function GetCheckedText() As String
        Dim i As Integer = 0
        Dim s As New System.Text.StringBuilder("")
        Dim sValues As String = Nothing
        Dim saFinal As String = Nothing
        Dim output As String = Nothing
        Dim q As Integer = 0
        Dim item As String = Nothing

        ' 判断是否是CheckBoxes类型
        If Not Me.CheckBoxes Then
            ' Without check boxes, the current text is returned as it is.
            output = Me.Text
        Else

            For i = 0 To Me.Items.Count - 1

                If Me.GetItemsChecks(i) Then

                    s.Append(Me.Items(i))
                    s.Append(bItemSeparator)
                End If
            Next


            sValues = s.ToString()
            If sValues.Length = 0 Then Return sValues

            ' Drops the trailing separator. For example, items A, B and C with A and C checked
            ' build "A,C," and return "A,C". When nothing is checked, the empty string is returned
            ' above.
            saFinal = sValues.Substring(0, sValues.Length - 1)

            output = saFinal

        End If
        Return output
    End Function
    Private Sub loadChecks()
        ' Resizes only when the length differs from Items.Count, so flags follow items by
        ' position, not by identity.
        If bChecks Is Nothing OrElse Not bChecks.Length = Me.Items.Count Then Array.Resize(bChecks, Me.Items.Count)
    End Sub

    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage(hWnd As IntPtr, Msg As Integer, wParam As Integer, lParam As IntPtr) As Integer
    End Function

End Class

''' <summary>
''' Carries the index and the new flag of the item whose check was set.
''' </summary>
Public Class CheckComboBoxEvenArgs
    Inherits EventArgs
    Public Index As Integer
    Public value As Boolean
End Class
