' Manages a right-docked mail task pane driven by a ribbon toggle button named btn_Email_Multi.
' The click handler records that the button was used, then either builds a fresh pane or hides the
' current one. The pane's visibility handler refreshes the ribbon button and initialises the
' hosted control whenever the pane is shown. The pressed state shown on the ribbon mirrors pane
' visibility.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools
Imports VelnoMex.Constant.GLB
Imports VelnoMex.Component

Module EmailMulti_Manager

    Private m_Pane As CustomTaskPane = Nothing
    ''' <summary>
    ''' Stays False until the first click, so the toggle reads unpressed before then even if a pane
    ''' exists.
    ''' </summary>
    Private bClickedOnce As Boolean = False
    Private m_bEvent As Boolean = False
    '-------------------------------------
    Public Function ExcelMulti_RetPressed() As Boolean
        If Not bClickedOnce Then
            Return False
        End If
        If m_Pane Is Nothing Then
            Return False
        End If
        ' Pressed only while the pane is visible, so closing the pane directly also unpresses the
        ' toggle.
        Return m_Pane.Visible
    End Function

    Public Function ExcelMulti_Click(ByVal pressed As Boolean) As Object
        ' Any error while showing or hiding is swallowed, and the function returns Nothing.
        On Error Resume Next
        bClickedOnce = True
        Pane_Show2007(pressed)
    End Function
    Private Sub Pane_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        '==================
        xlRibbonUI.InvalidateControl("btn_Email_Multi")
        ' The ribbon control is invalidated on every visibility change. DoInit runs on each show,
        ' not only when the pane is created.
        If Not m_Pane Is Nothing Then
            If m_Pane.Visible Then
                Dim p = CType(CustomPanesMag.GetUserControl(m_Pane), EmailMulti_Pane)
                p.DoInit()
            End If
        End If
    End Sub
    Private Function Pane_Show2007(ByVal bRuning As Boolean) As Object
        On Error Resume Next
        '============================================================================
        If bRuning Then
            ' Each show disposes the old pane and builds a new one with a fresh control, so pane
            ' contents do not survive between shows.
            If m_Pane Is Nothing Then
            Else
                m_Pane.Dispose()
                m_Pane = Nothing
            End If
            '////===添加面板===
            Dim UserCtrl As New EmailMulti_Pane()
            ' The pane is attached to the active window, so a workbook is created first when none
            ' is open.
            If xlApp.ActiveWorkbook Is Nothing Then
                xlApp.Workbooks.Add()
            End If
            m_Pane = CustomPanesMag.AddPane(UserCtrl, "邮件群发", xlApp.ActiveWindow)
            m_Pane.DockPosition = MsoCTPDockPosition.msoCTPDockPositionRight
            ' The handler is attached before Visible is set to True, so the first show already
            ' triggers DoInit.
            AddHandler m_Pane.VisibleChanged, AddressOf Pane_VisibleChanged
            '=====================设置大小==============================
            m_Pane.Visible = True
            m_Pane.Width = 250
        Else
            ' Hiding keeps the pane object; it is only replaced on the next show.
            If Not m_Pane Is Nothing Then
                m_Pane.Visible = False
            End If
        End If
    End Function

#Region "Excel Event"
    '窗口被激活
    Private Sub Xl_WindowActivate(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook, ByVal wn As Microsoft.Office.Interop.Excel.Window)
        On Error Resume Next
    End Sub

    '工作表选择区域改变
    Private Sub XL_SheetSelectionChange(ByVal sh As Object, ByVal target As Microsoft.Office.Interop.Excel.Range)
        On Error Resume Next
    End Sub

    '工作表激活
    Private Sub XL_SheetActivate(ByVal sh As Object)
        On Error Resume Next
        'Worksheet活动工作表，Chart激活图表（还有其他类型吗？自己试试有啥事件发生）
    End Sub

    '建立工作簿
    Private Sub XL_NewWorkbook(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook)
        '正常情况下，新建一个工作簿，不仅有建立工作簿消息，还有激活工作簿消息，如果用VBA新建一个工作簿，则只会有建立工作簿的消息，
    End Sub

    '工作簿打开
    Private Sub XL_WorkbookOpen(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook)
    End Sub

    '工作簿激活
    Private Sub XL_WorkbookActivate(ByVal wb As Microsoft.Office.Interop.Excel.Workbook)
        On Error Resume Next
    End Sub

    '工作簿不激活
    Private Sub XL_WorkbookDeactivate(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook)
    End Sub

    '工作簿保存前
    Private Sub XL_WorkbookBeforeSave(ByVal wb As Microsoft.Office.Interop.Excel.Workbook, ByVal SaveAsUI As Boolean, ByRef cancel As Boolean)
    End Sub

    '工作簿关闭前
    Private Sub XL_WorkbookBeforeClose(ByVal wb As Microsoft.Office.Interop.Excel.Workbook, ByRef cancel As Boolean)
    End Sub

#End Region

End Module
