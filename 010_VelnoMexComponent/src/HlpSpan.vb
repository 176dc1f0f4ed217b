' Turns a Label into a button that can open a drop-down menu, either a ContextMenu or a
' ContextMenuStrip, below itself, while tracking a PushButtonState and swapping background colours
' for hover and selection. Mouse and key handlers decide whether input opens the menu, presses the
' button or raises Click, and every menu opening goes through ShowContextMenuStrip. The menu's
' Popup, Opening and Closing events and the WM_EXITMENULOOP message keep isMenuVisible current,
' and they recompute the drawn state once a menu closes. The skipNextOpenMenu flag carries across
' one click, so a click that closes the menu does not reopen it.
Imports System.Windows.Forms.VisualStyles

Public Class SplitButton
    Inherits Label

    ''' <summary>
    ''' Background used when the button is neither selected nor hovered; SetSelected(False) and
    ''' OnMouseLeave restore it.
    ''' </summary>
    Public m_bkColor As Color = Color.Transparent
    Public m_bkSelectedColor As Color = Color.Wheat
    Public m_bkHoverColor As Color = Color.FromArgb(224, 238, 249)

    ''' <summary>
    ''' While True, OnMouseEnter and OnMouseLeave leave BackColor alone, so the selected colour
    ''' survives hovering.
    ''' </summary>
    Public m_bSelected As Boolean = False

    Private m_enableHover As Boolean = True

    ''' <summary>
    ''' 设计器写入的按钮属性；Label 无视觉样式背景，值只保存
    ''' </summary>
    Public Property UseVisualStyleBackColor As Boolean

    Public Property EnableHover() As Boolean
        Get
            Return m_enableHover
        End Get
        Set(ByVal value As Boolean)
            m_enableHover = value
        End Set
    End Property

    ''' <summary>
    ''' Calling with no argument deselects; the colour applies immediately, without waiting for a
    ''' mouse event.
    ''' </summary>
    Public Sub SetSelected(Optional bS As Boolean = False)
        m_bSelected = bS
        If m_bSelected Then
            BackColor = m_bkSelectedColor
        Else
            BackColor = m_bkColor
        End If
    End Sub

    Public Sub New()
        ' UserPaint together with SupportsTransparentBackColor lets the default Color.Transparent
        ' background work, and ResizeRedraw repaints on every size change.
        SetStyle(ControlStyles.SupportsTransparentBackColor Or
             ControlStyles.OptimizedDoubleBuffer Or
             ControlStyles.ResizeRedraw _
           Or ControlStyles.UserPaint, True)

        AutoSize = False
        Me.TextAlign = System.Drawing.ContentAlignment.MiddleCenter

    End Sub

    '''<summary>
    ''' 覆写原属性
    '''</summary>
    <System.ComponentModel.Browsable(False)>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            ' Routes the inherited ContextMenuStrip to SplitMenuStrip, so assigning it wires up
            ' the split menu instead of a plain right-click menu; Browsable(False) hides the
            ' duplicate from the designer.
            Return SplitMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            SplitMenuStrip = value
        End Set
    End Property

    ''' <summary>
    ''' ContextMenu for the drop-down menu
    ''' </summary>
    Public Property SplitMenu() As ContextMenu
        Get
            Return m_SplitMenu
        End Get
        Set(ByVal Value As ContextMenu)
            ' if there is an existing ContextMenu...
            If m_SplitMenu IsNot Nothing Then
                ' Detaches from the old menu before replacing it, so a menu that is no longer used
                ' cannot still set isMenuVisible.
                RemoveHandler m_SplitMenu.Popup, AddressOf SplitMenu_Popup
            End If
            If Value IsNot Nothing Then
                ' _showSplitButton follows the latest assignment of either menu property, so
                ' assigning Nothing here clears it even if a SplitMenuStrip is still set.
                _showSplitButton = True
                ' hook up the Popup handler
                AddHandler Value.Popup, AddressOf SplitMenu_Popup
            Else
                _showSplitButton = False
            End If
            m_SplitMenu = Value
        End Set
    End Property
    Public Property SplitMenuStrip() As ContextMenuStrip
        Get
            Return m_SplitMenuStrip
        End Get
        Set(ByVal Value As ContextMenuStrip)
            If m_SplitMenuStrip IsNot Nothing Then
                ' Both handlers are removed from the previous strip, mirroring the pair added
                ' below, so a reassigned strip never holds duplicate handlers.
                RemoveHandler m_SplitMenuStrip.Closing, AddressOf SplitMenuStrip_Closing
                RemoveHandler m_SplitMenuStrip.Opening, AddressOf SplitMenuStrip_Opening
            End If
            If Value IsNot Nothing Then
                _showSplitButton = True
                AddHandler Value.Closing, AddressOf SplitMenuStrip_Closing
                AddHandler Value.Opening, AddressOf SplitMenuStrip_Opening
            Else
                _showSplitButton = False
            End If
            m_SplitMenuStrip = Value
        End Set
    End Property

    Public Property ItemHeightFactor() As Double
        Get
            Return _ItemHeightFactor
        End Get
        Set(ByVal Value As Double)
            ' Read only when SetMenuText runs, which happens on the strip's first display, so
            ' later changes don't resize items already laid out.
            _ItemHeightFactor = Value
        End Set
    End Property

    Public Property ShowMenu() As Boolean
        Get
            Return _ShowMenu
        End Get
        Set(ByVal Value As Boolean)
            _ShowMenu = Value
            ' Setting True forces split mode on, but setting False does not turn it off again.
            If _ShowMenu Then
                _showSplitButton = True
            End If
        End Set
    End Property

    Public WriteOnly Property ShowSplitButton() As Boolean
        Set(ByVal Value As Boolean)
            ' No effect while ShowMenu is True or when the value is unchanged; otherwise the
            ' control repaints and the parent lays out again.
            If (Not _ShowMenu And Not Value = _showSplitButton) Then
                _showSplitButton = Value
                Invalidate()
                If Not Parent Is Nothing Then
                    Parent.PerformLayout()
                End If
            End If
        End Set
    End Property

    Private Property State() As PushButtonState
        Get
            Return _state
        End Get
        Set(ByVal value As PushButtonState)
            ' Invalidates only on a real change, so repeated assignments of the same state cause
            ' no redraw.
            If Not _state.Equals(value) Then
                _state = value
                Invalidate()
            End If
        End Set
    End Property


    Private Sub SetButtonDrawState()
        ' Bounds is in parent coordinates, so the cursor is converted with Parent.PointToClient;
        ' this needs a non-null Parent. Hot wins over focus, so a disabled button under the cursor
        ' still becomes Hot.
        If Bounds.Contains(Parent.PointToClient(Cursor.Position)) Then
            State = PushButtonState.Hot
        ElseIf Focused Then
            State = PushButtonState.[Default]
        ElseIf Not Enabled Then
            State = PushButtonState.Disabled
        Else
            State = PushButtonState.Normal
        End If
    End Sub

    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        ' Claiming Down as an input key makes it reach OnKeyDown to open the menu instead of
        ' moving focus to another control.
        If keyData.Equals(Keys.Down) AndAlso _showSplitButton Then
            Return True
        End If

        Return MyBase.IsInputKey(keyData)
    End Function

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        If Not _showSplitButton Then
            MyBase.OnGotFocus(e)
            Return
        End If

        ' A button that is held down or disabled keeps its state when focus arrives.
        If Not State.Equals(PushButtonState.Pressed) AndAlso Not State.Equals(PushButtonState.Disabled) Then
            State = PushButtonState.[Default]
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal kevent As KeyEventArgs)
        If _showSplitButton Then
            ' Down opens the menu only if none is showing; Space with no modifier only shows the
            ' pressed look.
            If kevent.KeyCode.Equals(Keys.Down) AndAlso Not isMenuVisible Then
                ShowContextMenuStrip()
            ElseIf kevent.KeyCode.Equals(Keys.[Space]) AndAlso kevent.Modifiers = Keys.None Then
                State = PushButtonState.Pressed
            End If
        End If
        ' end if (showSplitButton)
        MyBase.OnKeyDown(kevent)
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal kevent As KeyEventArgs)
        If kevent.KeyCode.Equals(Keys.[Space]) Then
            ' Space releases the pressed look only if no mouse button is still held, so a mouse
            ' press in progress keeps it.
            If Control.MouseButtons = Windows.Forms.MouseButtons.None Then
                State = PushButtonState.Normal
            End If
        ElseIf kevent.KeyCode.Equals(Keys.Apps) Then
            ' The Apps (context-menu) key opens the split menu on release, under the same mouse
            ' and visibility checks.
            If Control.MouseButtons = Windows.Forms.MouseButtons.None AndAlso Not isMenuVisible Then
                ShowContextMenuStrip()
            End If
        End If

        MyBase.OnKeyUp(kevent)
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' Enabling always returns to Normal, even when the cursor is over the button or it has
        ' focus.
        State = (If(Enabled, PushButtonState.Normal, PushButtonState.Disabled))
        MyBase.OnEnabledChanged(e)
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        If Not _showSplitButton Then
            MyBase.OnLostFocus(e)
            Return
        End If

        ' Focus loss drops Default back to Normal but keeps Pressed and Disabled.
        If Not State.Equals(PushButtonState.Pressed) AndAlso Not State.Equals(PushButtonState.Disabled) Then
            State = PushButtonState.Normal
        End If
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        If Not _showSplitButton Then
            MyBase.OnMouseEnter(e)
            Return
        End If

        ' Recorded for OnMouseDown, which compares it when a ContextMenu is attached.
        isMouseEntered = True
        If Not State.Equals(PushButtonState.Pressed) AndAlso Not State.Equals(PushButtonState.Disabled) Then
            State = PushButtonState.Hot
        End If
        ' Hover colour applies only when not selected and EnableHover is on; State above changes
        ' either way.
        If m_bSelected Or Not m_enableHover Then
            Return
        End If
        BackColor = m_bkHoverColor
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        If Not _showSplitButton Then
            MyBase.OnMouseLeave(e)
            Return
        End If

        isMouseEntered = False
        If Not State.Equals(PushButtonState.Pressed) AndAlso Not State.Equals(PushButtonState.Disabled) Then
            ' A focused button falls back to Default and an unfocused one to Normal.
            State = (If(Focused, PushButtonState.[Default], PushButtonState.Normal))
        End If
        If m_bSelected Or Not m_enableHover Then
            Return
        End If
        BackColor = m_bkColor
    End Sub

    ' see if we should skip the next call to OnMouseDown
    ' bug in ContextMenu property of Control.
    ' It will automatically show the ContextMenu on a right-click.
    ' then when you click again (with the left or right) mouse button it will try to show the ContextMenu again
    ' Derived controls can't do anything about this. If Control::WM_CONTEXTMENU gets to DefWndProc, it shows the ContextMenu

    ' we need to see if the ContextMenu was closed by this very click.  Set a bool if it was and check that bool in
    ' the MouseDown handler
    ' if bool is set, we know this click closed the ContextMenu

    ' BUG:
    ' You must click the right-mouse button twice in a ButtonBase.ContextMenu-situation; the first mouse-click
    ' closes the ContextMenu, the second opens it.
    ' ContextMenu is closed at WM_RBUTTONDOWN, and the next
    ' WM_RBUTTONUP calls the ContextMenu to open again.
    '
    ' WORKAROUND: Derive a class from ButtonBase and trap WM_RBUTTONUP, and return without calling the base class
    '   WndProc if ContextMenu is visible.

    ' Fields
    ' Constants
    Private Const SplitSectionWidth As Integer = 18

    ''' <summary>
    ''' Twice the system 3D border width, computed once for all instances.
    ''' </summary>
    Private Shared BorderSize As Integer = System.Windows.Forms.SystemInformation.Border3DSize.Width * 2

    Private _state As PushButtonState

    ' used to set the state of the SplitButton 
    Private dropDownRectangle As Rectangle

    Private m_SplitMenuStrip As ContextMenuStrip
    Private m_SplitMenu As ContextMenu

    Private m_textFormatFlags As TextFormatFlags = TextFormatFlags.[Default]
    ''' <summary>
    ''' Set by Popup/Opening and cleared by Closing or WM_EXITMENULOOP; it stops a second open while
    ''' a menu is showing.
    ''' </summary>
    Private isMenuVisible As Boolean
    Private _ItemHeightFactor As Double = 1.5
    Private _ShowMenu As Boolean
    Private _showSplitButton As Boolean
    Private isMouseEntered As Boolean
    ''' <summary>
    ''' One-shot flag; ShowContextMenuStrip clears it and returns instead of opening.
    ''' </summary>
    Private skipNextOpenMenu As Boolean

    Private Sub SplitMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' ContextMenu gets only this Popup hook here; its closing is detected in WndProc through
        ' WM_EXITMENULOOP.
        isMenuVisible = True
    End Sub

    Private Sub SplitMenuStrip_Closing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs)
        isMenuVisible = False
        SetButtonDrawState()

        If e.CloseReason = ToolStripDropDownCloseReason.AppClicked Then
            ' When an in-app click closes the strip with the left button inside dropDownRectangle,
            ' OnMouseDown for that same click would reopen it, so the next open is skipped.
            skipNextOpenMenu = dropDownRectangle.Contains(PointToClient(Cursor.Position)) AndAlso Control.MouseButtons = Windows.Forms.MouseButtons.Left
        End If
    End Sub

    Private Sub SplitMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        isMenuVisible = True
    End Sub

    Private Sub SetMenuText()
        If m_SplitMenuStrip IsNot Nothing Then
            ' CInt rounds half to even, so the default factor 1.5 passes 2 to the renderer.
            ' Installing the renderer also marks the strip as laid out for ShowContextMenuStrip.
            m_SplitMenuStrip.Renderer = New CustomRenderer(CInt(_ItemHeightFactor))
            If m_SplitMenuStrip.Items.Count > 0 Then
                ' Width is the first item's width or the button's width, whichever is larger, so
                ' the menu is at least as wide as the button.
                Dim ItemWidth As Integer = m_SplitMenuStrip.Items.Item(0).Width
                If ItemWidth < Width Then ItemWidth = Width
                Dim ItemHeight As Integer = m_SplitMenuStrip.Items.Item(0).Height
                Dim total As Integer = 0
                Dim cou As Integer = m_SplitMenuStrip.Items.Count
                Dim heig As Integer = 0

                For Each item As ToolStripItem In m_SplitMenuStrip.Items
                    If Not item.GetType().Equals(GetType(ToolStripSeparator)) Then
                        total = total + item.Height
                        If item.AutoSize Then
                            item.AutoSize = False
                            ' Only auto-sized items are resized, to the first item's height times
                            ' the factor; e.g. 22 × 1.5 gives 33. Separators are skipped and keep
                            ' their size.
                            item.Size = New Size(ItemWidth - 1, ItemHeight * _ItemHeightFactor)
                        End If

                        item.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                        heig = heig + item.Height
                    End If
                Next
                ' AutoSize is turned off so the strip keeps the width set here instead of
                ' shrinking to its items.
                m_SplitMenuStrip.AutoSize = False
                m_SplitMenuStrip.Width = ItemWidth
            End If

        End If
    End Sub
    Private Sub ShowContextMenuStrip()
        If skipNextOpenMenu Then
            skipNextOpenMenu = False
            Return
        End If
        State = PushButtonState.Pressed
        ' A ContextMenu takes precedence when both menus are set; either one opens at the button's
        ' bottom-left corner.
        If SplitMenu IsNot Nothing Then
            SplitMenu.Show(Me, New Point(0, Height))
        ElseIf SplitMenuStrip IsNot Nothing Then
            ' Layout runs only while the strip lacks a CustomRenderer, which in practice means its
            ' first display.
            If (TryCast(SplitMenuStrip.Renderer, CustomRenderer) Is Nothing) Then
                SetMenuText()
            End If
            SplitMenuStrip.Show(Me, New Point(0, Height), ToolStripDropDownDirection.BelowRight)
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not _showSplitButton Then
            MyBase.OnMouseDown(e)
            Return
        End If
        ' With a ContextMenu, a left press while isMouseEntered is False arms the skip, so the
        ' open below is suppressed once.
        If SplitMenu IsNot Nothing AndAlso e.Button = MouseButtons.Left AndAlso Not isMouseEntered Then
            skipNextOpenMenu = True
        End If

        ' ShowMenu makes the whole button open the menu; otherwise only a left press inside
        ' dropDownRectangle does. Any other press just shows Pressed.
        If (_ShowMenu Or dropDownRectangle.Contains(e.Location)) AndAlso Not isMenuVisible AndAlso e.Button = MouseButtons.Left Then
            ShowContextMenuStrip()
        Else
            State = PushButtonState.Pressed
        End If
    End Sub

    ' always reverts to the unpressed state when you let go
    Protected Overrides Sub OnMouseUp(ByVal mevent As MouseEventArgs)
        If Not _showSplitButton Then
            MyBase.OnMouseUp(mevent)
            Return
        End If
        ' A right release opens the menu when ShowMenu is set, or when it lands inside the control
        ' and no menu is showing.
        If mevent.Button = MouseButtons.Right AndAlso (_ShowMenu Or (ClientRectangle.Contains(mevent.Location) AndAlso Not isMenuVisible)) Then
            ShowContextMenuStrip()
        ElseIf (m_SplitMenuStrip IsNot Nothing OrElse m_SplitMenu IsNot Nothing) AndAlso isMenuVisible Then
            ' While a menu is open the pressed state is left as is; the menu's closing path
            ' recalculates it.
            Return
        Else
            SetButtonDrawState()
            ' Click fires only when the release lands inside the control but outside the drop-down
            ' area, so choosing the arrow part does not also click.
            If ClientRectangle.Contains(mevent.Location) AndAlso Not dropDownRectangle.Contains(mevent.Location) Then
                OnClick(New EventArgs())
            End If
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' WM_EXITMENULOOP = 0x0212
        If m.Msg = &H212 Then
            ' then the menu is already closed.
            isMenuVisible = False
            ' State is recomputed from the cursor position and focus once the menu loop has ended.
            SetButtonDrawState()
        End If

        MyBase.WndProc(m)
    End Sub
End Class
