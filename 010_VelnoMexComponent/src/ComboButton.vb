' A Label-based button that can open a drop-down menu, either a classic ContextMenu (SplitMenu) or
' a ContextMenuStrip (SplitMenuStrip), and that also tracks a push-button state plus hover and
' selected back colours. Assigning a menu or turning on ShowSplit sets m_HasDropDown, and while
' that flag is false the focus, mouse and mouse-enter/leave overrides fall back to plain Label
' behaviour. Mouse, keyboard and focus handlers update ButtonState, which repaints only on change,
' and send menu requests through ShowContextMenu. The menu events and WndProc toggle
' dontOpenSubMenu so a second menu is not opened while one is showing, and skipShowContextMenu
' lets one pending request be swallowed.
Imports VelnoMex.Component
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Public Class HelpSpan
    Inherits Label

    Public baseTopColor As Color
    Public imageColorAdjustmentOverlayColor As Color
    Public imageColorAdjustmentTopColor As Color
    Public isSelected As Boolean
    Private _useHoverColor As Boolean
    Private _state As VisualStyles.PushButtonState
    Private Shared _splitButtonDefaultWidth As Integer
    Private dropDownClickClientRectangle As Rectangle
    Private m_ContextMenuStrip As ContextMenuStrip
    Private m_ContextMenu As ContextMenu
    Private _textFormatFlags As TextFormatFlags
    ''' <summary>
    ''' True from the moment a menu starts opening until it closes; the key and mouse handlers check
    ''' it so they do not call ShowContextMenu again while a menu is showing.
    ''' </summary>
    Private dontOpenSubMenu As Boolean
    Private m_ContextMenuStripRowHeigthFactor As Double
    Private m_ShowSplit As Boolean
    Private m_HasDropDown As Boolean
    ''' <summary>
    ''' Set on mouse enter and cleared on mouse leave, but only when a drop-down is present;
    ''' OnMouseDown reads it in the classic-menu case.
    ''' </summary>
    Private dropDownClickMouseOver As Boolean
    ''' <summary>
    ''' A one-shot flag: when it is set, the next ShowContextMenu call only clears it and shows
    ''' nothing.
    ''' </summary>
    Private skipShowContextMenu As Boolean

    Shared Sub New()
        HelpSpan._splitButtonDefaultWidth = (SystemInformation.Border3DSize.Width * 2)
    End Sub

    ''' <summary>
    ''' 悬停变色（同 UseHoverColor）
    ''' </summary>
    Public Property Dynamic As Boolean
        Get
            Return UseHoverColor
        End Get
        Set(value As Boolean)
            UseHoverColor = value
        End Set
    End Property

    ''' <summary>
    ''' 下拉菜单（同 SplitMenuStrip）
    ''' </summary>
    Public Property SpanMenuStrip As ContextMenuStrip
        Get
            Return SplitMenuStrip
        End Get
        Set(value As ContextMenuStrip)
            SplitMenuStrip = value
        End Set
    End Property

    ''' <summary>
    ''' 菜单行高系数（同 ContextMenuStripRowHeigthFactor）
    ''' </summary>
    Public Property ItemHeightFactor As Double
        Get
            Return ContextMenuStripRowHeigthFactor
        End Get
        Set(value As Double)
            ContextMenuStripRowHeigthFactor = value
        End Set
    End Property

    Public Property ShowNet As Boolean
    Public Property ParentLabel As Label

    Public Property UseHoverColor As Boolean
        Get
            Return _useHoverColor
        End Get
        Set(ByVal value As Boolean)
            _useHoverColor = value
        End Set
    End Property

    ''' <summary>
    ''' A selected button shows imageColorAdjustmentOverlayColor, and unselecting restores
    ''' baseTopColor; while isSelected is true the hover handlers leave BackColor alone, so the
    ''' selection colour survives mouse movement.
    ''' </summary>
    Public Sub SetSelected(Optional ByVal selected As Boolean = False)
        isSelected = selected
        If isSelected Then
            Me.BackColor = imageColorAdjustmentOverlayColor
        Else
            Me.BackColor = baseTopColor
        End If
    End Sub

    Public Sub New()
        Me.baseTopColor = Color.Transparent
        Me.imageColorAdjustmentOverlayColor = Color.Wheat
        Me.imageColorAdjustmentTopColor = Color.FromArgb(&HE0, &HEE, &HF9)
        Me.isSelected = False
        Me._useHoverColor = True
        Me._textFormatFlags = TextFormatFlags.Default
        Me.m_ContextMenuStripRowHeigthFactor = 1.5
        ' SupportsTransparentBackColor is required because baseTopColor defaults to
        ' Color.Transparent and is assigned to BackColor; ResizeRedraw repaints on every size
        ' change.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or _
                          ControlStyles.OptimizedDoubleBuffer Or _
                          ControlStyles.ResizeRedraw Or _
                          ControlStyles.UserPaint, True)

        ' Without this the Label would size itself to its text; SetupContextMenuStrip relies on
        ' the control's own Width as the minimum menu width.
        MyBase.AutoSize = False

        Me.TextAlign = ContentAlignment.MiddleCenter

    End Sub

    ''' <summary>
    ''' Routes the standard ContextMenuStrip property to SplitMenuStrip, so assigning it also hooks
    ''' the strip's Opening and Closing events; Browsable(False) hides it from the property grid,
    ''' where SplitMenuStrip exposes the same value.
    ''' </summary>
    <Browsable(False)> _
    Public Overrides Property ContextMenuStrip() As ContextMenuStrip
        Get
            Return SplitMenuStrip
        End Get
        Set(ByVal value As ContextMenuStrip)
            SplitMenuStrip = value
        End Set
    End Property

    Public Property SplitMenu As ContextMenu
        Get
            Return m_ContextMenu
        End Get
        Set(ByVal value As ContextMenu)
            ' Unhook the previous menu so its Popup no longer sets dontOpenSubMenu on this
            ' control; clearing the menu keeps m_HasDropDown true if ShowSplit is on or a strip is
            ' still assigned.
            If m_ContextMenu IsNot Nothing Then
                RemoveHandler m_ContextMenu.Popup, AddressOf ContextMenuOpen
            End If
            If value IsNot Nothing Then
                m_HasDropDown = True
                AddHandler value.Popup, AddressOf ContextMenuOpen
            Else
                m_HasDropDown = m_ShowSplit OrElse m_ContextMenuStrip IsNot Nothing
            End If
            m_ContextMenu = value
        End Set
    End Property

    Public Property SplitMenuStrip As ContextMenuStrip
        Get
            Return m_ContextMenuStrip
        End Get
        Set(ByVal value As ContextMenuStrip)
            ' Follows the same pattern as SplitMenu: the old strip's handlers are removed before
            ' the new strip is hooked, and clearing keeps the drop-down while ShowSplit is on or a
            ' classic menu remains.
            If m_ContextMenuStrip IsNot Nothing Then
                RemoveHandler m_ContextMenuStrip.Closing, AddressOf ContextMenuStripClosing
                RemoveHandler m_ContextMenuStrip.Opening, AddressOf ContextMenuStripOpening
            End If
            If value IsNot Nothing Then
                m_HasDropDown = True
                AddHandler value.Closing, AddressOf ContextMenuStripClosing
                AddHandler value.Opening, AddressOf ContextMenuStripOpening
            Else
                m_HasDropDown = m_ShowSplit OrElse m_ContextMenu IsNot Nothing
            End If
            m_ContextMenuStrip = value
        End Set
    End Property

    Public Property ContextMenuStripRowHeigthFactor As Double
        Get
            Return m_ContextMenuStripRowHeigthFactor
        End Get
        Set(ByVal value As Double)
            m_ContextMenuStripRowHeigthFactor = value
        End Set
    End Property

    Public Property ShowSplit As Boolean
        Get
            Return m_ShowSplit
        End Get
        Set(ByVal value As Boolean)
            ' Turning ShowSplit on forces m_HasDropDown to True; turning it off leaves the flag
            ' unchanged, so the drop-down stays on until a menu setter or HasDropDown clears it.
            m_ShowSplit = value
            If m_ShowSplit Then m_HasDropDown = True
        End Set
    End Property

    Public WriteOnly Property HasDropDown As Boolean
        Set(ByVal value As Boolean)
            ' Ignored while ShowSplit is on or when the value is unchanged; otherwise the control
            ' repaints and asks its parent to redo layout.
            If Not m_ShowSplit And Not (value = m_HasDropDown) Then
                m_HasDropDown = value
                Me.Invalidate()
                If Me.Parent IsNot Nothing Then Me.Parent.PerformLayout()
            End If
        End Set
    End Property

#Region "实现"

    ''' <summary>
    ''' Treating Down as an input key stops it from being used for focus navigation, so it reaches
    ''' OnKeyDown, where it opens the menu.
    ''' </summary>
    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        If (keyData.Equals(Keys.Down) AndAlso m_HasDropDown) Then
            Return True
        End If
        Return MyBase.IsInputKey(keyData)
    End Function

    ''' <summary>
    ''' In drop-down mode the base call is skipped, so GotFocus subscribers are not notified; the
    ''' state moves to Default unless the button is pressed or disabled. OnLostFocus applies the
    ''' same rule with Normal.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(e As EventArgs)
        If Not m_HasDropDown Then
            MyBase.OnGotFocus(e)
        Else
            If (Not ButtonState.Equals(VisualStyles.PushButtonState.Pressed) AndAlso Not ButtonState.Equals(VisualStyles.PushButtonState.Disabled)) Then
                ButtonState = VisualStyles.PushButtonState.Default
            End If
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If m_HasDropDown Then
            ' Down opens the menu unless one is already showing; Space with no modifier only shows
            ' the pressed look. The base handler runs in every case.
            If (e.KeyCode.Equals(Keys.Down) AndAlso Not dontOpenSubMenu) Then
                ShowContextMenu()
            ElseIf (e.KeyCode.Equals(Keys.Space) AndAlso (e.Modifiers = Keys.None)) Then
                ButtonState = VisualStyles.PushButtonState.Pressed
            End If
        End If
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
        ' Releasing Space returns to Normal only if no mouse button is held, so a mouse press in
        ' progress keeps the pressed look. The Apps key opens the menu even when no drop-down is
        ' configured, and with no menu assigned ShowContextMenu only sets Pressed.
        If e.KeyCode.Equals(Keys.Space) Then
            If (Control.MouseButtons = MouseButtons.None) Then
                ButtonState = VisualStyles.PushButtonState.Normal
            End If
        ElseIf e.KeyCode.Equals(Keys.Apps) Then
            If (Control.MouseButtons = MouseButtons.None AndAlso Not dontOpenSubMenu) Then
                ShowContextMenu()
            End If
        End If
        MyBase.OnKeyUp(e)
    End Sub

    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        ButtonState = If(Enabled, VisualStyles.PushButtonState.Normal, VisualStyles.PushButtonState.Disabled)
        MyBase.OnEnabledChanged(e)
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        If Not m_HasDropDown Then
            MyBase.OnLostFocus(e)
        Else
            If (Not ButtonState.Equals(VisualStyles.PushButtonState.Pressed) AndAlso Not ButtonState.Equals(VisualStyles.PushButtonState.Disabled)) Then
                ButtonState = VisualStyles.PushButtonState.Normal
            End If
        End If
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        If Not m_HasDropDown Then
            MyBase.OnMouseEnter(e)
        Else
            dropDownClickMouseOver = True
            If (Not ButtonState.Equals(VisualStyles.PushButtonState.Pressed) AndAlso Not ButtonState.Equals(VisualStyles.PushButtonState.Disabled)) Then
                ButtonState = VisualStyles.PushButtonState.Hot
            End If
            ' Hover colouring is skipped when the button is selected or UseHoverColor is off;
            ' OnMouseLeave restores baseTopColor under the same condition.
            If (Me.isSelected Or Not Me._useHoverColor) Then
                Return
            End If
            BackColor = Me.imageColorAdjustmentTopColor
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        If Not m_HasDropDown Then
            MyBase.OnMouseLeave(e)
        Else
            dropDownClickMouseOver = False
            If (Not ButtonState.Equals(VisualStyles.PushButtonState.Pressed) AndAlso Not ButtonState.Equals(VisualStyles.PushButtonState.Disabled)) Then
                ' After the pointer leaves, a focused button shows Default and an unfocused one
                ' shows Normal.
                ButtonState = If(Focused, VisualStyles.PushButtonState.Default, VisualStyles.PushButtonState.Normal)
            End If
            If (Me.isSelected Or Not Me._useHoverColor) Then
                Return
            End If
            BackColor = Me.baseTopColor
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If Not m_HasDropDown Then
            MyBase.OnMouseDown(e)
        Else
            ' A left press on a button with a classic menu while dropDownClickMouseOver is false
            ' arms skipShowContextMenu, so a ShowContextMenu call that follows in this handler
            ' shows nothing.
            If (Me.m_ContextMenu IsNot Nothing AndAlso e.Button = MouseButtons.Left AndAlso Not dropDownClickMouseOver) Then
                skipShowContextMenu = True
            End If
            ' With ShowSplit on, a left press anywhere opens the menu; otherwise only a press
            ' inside dropDownClickClientRectangle does. Any other press, including a left press
            ' while a menu is up, only shows Pressed. The base is not called, so MouseDown
            ' subscribers are not notified in this mode.
            If ((Me.m_ShowSplit Or Me.dropDownClickClientRectangle.Contains(e.Location)) AndAlso Not dontOpenSubMenu AndAlso e.Button = MouseButtons.Left) Then
                ShowContextMenu()
            Else
                ButtonState = VisualStyles.PushButtonState.Pressed
            End If
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        If (Not m_HasDropDown) Then
            MyBase.OnMouseUp(e)
        Else
            ' A right-button release opens the menu when ShowSplit is on, or when the release is
            ' inside the client area and no menu is showing.
            If (e.Button = MouseButtons.Right AndAlso (Me.m_ShowSplit Or (Me.ClientRectangle.Contains(e.Location) AndAlso Not dontOpenSubMenu))) Then
                ShowContextMenu()
            ElseIf Not (Me.m_ContextMenuStrip IsNot Nothing OrElse Me.m_ContextMenu IsNot Nothing) OrElse Not dontOpenSubMenu Then
                CalculateState()
                ' A release outside the control, or inside dropDownClickClientRectangle, only
                ' updates the state and raises no Click.
                If (Me.ClientRectangle.Contains(e.Location) AndAlso Not Me.dropDownClickClientRectangle.Contains(e.Location)) Then
                    OnClick(New EventArgs())
                End If
            End If
        End If
    End Sub

#End Region

#Region "源代码"

    ''' <summary>
    ''' The setter invalidates only when the value actually changes, so repeated assignments from
    ''' the mouse and key handlers cause no extra repaints.
    ''' </summary>
    Private Property ButtonState() As VisualStyles.PushButtonState
        Get
            Return _state
        End Get
        Set(value As VisualStyles.PushButtonState)
            If Not _state.Equals(value) Then
                _state = value
                Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Picks the state by priority: Hot if the cursor is over the control, then Default if focused,
    ''' then Disabled, and otherwise Normal. Bounds is in parent coordinates, so the cursor is
    ''' converted with Parent.PointToClient, and the control must have a parent when this runs.
    ''' </summary>
    Private Sub CalculateState()
        If Bounds.Contains(Parent.PointToClient(Cursor.Position)) Then
            ButtonState = VisualStyles.PushButtonState.Hot
        ElseIf Focused Then
            ButtonState = VisualStyles.PushButtonState.Default
        ElseIf Not Enabled Then
            ButtonState = VisualStyles.PushButtonState.Disabled
        Else
            ButtonState = VisualStyles.PushButtonState.Normal
        End If
    End Sub

    Private Sub ShowContextMenu()
        ' A pending skip is consumed here without opening anything.
        If skipShowContextMenu Then
            skipShowContextMenu = False
        Else
            ButtonState = VisualStyles.PushButtonState.Pressed
            ' A classic menu takes precedence when both kinds are assigned; either one opens at
            ' (0, Height), just below the control's left edge.
            If m_ContextMenu IsNot Nothing Then
                m_ContextMenu.Show(Me, New Point(0, Height))
            ElseIf m_ContextMenuStrip IsNot Nothing Then
                ' The custom renderer and item sizing are applied the first time the strip is
                ' shown, and again whenever its renderer has been replaced by another type.
                If TryCast(m_ContextMenuStrip.Renderer, CustomRenderer) Is Nothing Then
                    SetupContextMenuStrip()
                End If
                m_ContextMenuStrip.Show(Me, New Point(0, Height), ToolStripDropDownDirection.BelowRight)
            End If
        End If
    End Sub

    Private Sub SetupContextMenuStrip()
        If m_ContextMenuStrip IsNot Nothing Then
            ' The renderer receives the factor converted by CInt, which rounds halves to even, so
            ' the default 1.5 becomes 2 and a factor of 2.5 also becomes 2.
            m_ContextMenuStrip.Renderer = New CustomRenderer(CInt(m_ContextMenuStripRowHeigthFactor))
            If m_ContextMenuStrip.Items.Count > 0 Then
                ' The column width is the larger of the first item's width and this control's
                ' width, and every resized item uses the first item's height as its base row
                ' height.
                Dim columnWidth As Integer = m_ContextMenuStrip.Items(0).Width
                If columnWidth < Width Then
                    columnWidth = Width
                End If
                Dim rowHeight As Integer = m_ContextMenuStrip.Items(0).Height
                Dim bh As Integer = 0
                Dim itemCount As Integer = m_ContextMenuStrip.Items.Count
                Dim bh2 As Integer = 0
                For Each item As ToolStripItem In m_ContextMenuStrip.Items
                    ' The exact-type check skips only plain ToolStripSeparator items; a type
                    ' derived from it is sized like a normal item.
                    If Not item.GetType().Equals(GetType(ToolStripSeparator)) Then
                        bh += item.Height
                        ' Only items that still auto-size get the fixed size, so items set up by
                        ' an earlier call keep their size. Example: a control 120 wide and a first
                        ' item of 100 by 22 with factor 1.5 give items of 119 by 33 and a strip
                        ' 120 wide.
                        If item.AutoSize Then
                            item.AutoSize = False
                            item.Size = New Size(columnWidth - 1, CInt(rowHeight * m_ContextMenuStripRowHeigthFactor))
                        End If
                        item.TextAlign = ContentAlignment.MiddleCenter
                        bh2 += item.Height
                    End If
                Next
                m_ContextMenuStrip.AutoSize = False
                m_ContextMenuStrip.Width = columnWidth
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the strip as open; ContextMenuStripClosing clears the mark.
    ''' </summary>
    Private Sub ContextMenuStripOpening(sender As Object, b As System.ComponentModel.CancelEventArgs)
        dontOpenSubMenu = True
    End Sub

    Private Sub ContextMenuStripClosing(sender As Object, b As ToolStripDropDownClosingEventArgs)
        dontOpenSubMenu = False
        CalculateState()
        ' When the strip closes because the user clicked elsewhere in the application, a left
        ' press inside dropDownClickClientRectangle arms skipShowContextMenu, so the OnMouseDown
        ' for that same press does not reopen the strip.
        If b.CloseReason = ToolStripDropDownCloseReason.AppClicked Then
            skipShowContextMenu = dropDownClickClientRectangle.Contains(PointToClient(Cursor.Position)) AndAlso Control.MouseButtons = MouseButtons.Left
        End If
    End Sub

    ''' <summary>
    ''' The classic menu's Popup sets the flag, and in this class only WndProc clears it again for
    ''' that menu.
    ''' </summary>
    Private Sub ContextMenuOpen(sender As Object, e As EventArgs)
        dontOpenSubMenu = True
    End Sub

    Protected Overrides Sub WndProc(ByRef a As Message)
        ' For the window message with code &H212, the open-menu flag is cleared and the state
        ' recomputed; every message is still passed to the base.
        If a.Msg = &H212 Then
            dontOpenSubMenu = False
            CalculateState()
        End If
        MyBase.WndProc(a)
    End Sub

#End Region

End Class
