' Makes clicks on a panel, on the containers nested in it and on their labels move focus to that
' root panel, by recursively attaching Click handlers.
Imports System.Windows.Forms
Namespace PanelScorllTest
Class PanelScrollHelper
    ' 初始化 Panel 的点击事件
    Public Shared Sub InitializePanelScroll(panel As Panel)
        '为 Panel 及其所有子控件添加点击事件处理程序
        AddHandler panel.Click, Sub() panel.Select()

        ' 为 Panel 的所有子控件设置 Click 事件
        InitializePanelScroll(panel, panel)
    End Sub

    Private Shared Sub InitializePanelScroll(container As Control, panelRoot As Control)
        For Each ctrl As Control In container.Controls
            ' Panels, group boxes, split containers, tab controls and user controls get the
            ' handler and are searched further; labels get it only; other controls are left alone.
            If Not (Not TypeOf ctrl Is Panel AndAlso Not TypeOf ctrl Is GroupBox AndAlso Not TypeOf ctrl Is SplitContainer AndAlso Not TypeOf ctrl Is TabControl) OrElse TypeOf ctrl Is UserControl Then
                AddHandler ctrl.Click, Sub() panelRoot.Select()
                InitializePanelScroll(ctrl, panelRoot)
            ElseIf TypeOf ctrl Is Label Then
                AddHandler ctrl.Click, Sub() panelRoot.Select()
            End If
        Next
    End Sub
End Class
End Namespace
