' Shows and hides the "文件管理器" custom task pane, and stores the user's common paths and extensions
' in VB application settings. For Excel versions 12 to 14 a single shared pane is used. For other
' versions, each Excel window gets its own pane, stored in m_dic under that window's handle.
' FileManager_Click saves the toggle state in bRuning and sends the call to the matching Show
' routine. The VisibleChanged handler keeps that state in step when a pane is hidden outside the
' toggle.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Application = Microsoft.Office.Interop.Excel.Application
Imports Microsoft.Office.Tools
Imports VelnoMex.Component
Imports VelnoMex.Constant

Module FileMag

    Private m_FileManagerPane As CustomTaskPane = Nothing
    ''' <summary>
    ''' Key is the Excel window's Hwnd, with one pane per window.
    ''' </summary>
    Private m_dic As New Dictionary(Of Integer, CustomTaskPane)

    ''' <summary>
    ''' bRuning is the wanted visibility. bClicked stays False until the first toggle.
    ''' </summary>
    Private bRuning As Boolean = False
    Private bClicked As Boolean = False
    Private m_RegSectionName As String = "VelnoMex"

    Private Sub FileManagerPane_VisibleChanged(sender As Object, e As EventArgs)

        If isExcel2013More() = True Then
            Dim currentpane As CustomTaskPane
            currentpane = GetCurrentPanel2013()
            ' When the current window's pane is hidden, for example closed by the user, bRuning is
            ' cleared and Show2013 hides the panes in every window, so the toggle and the panes
            ' agree.
            If currentpane.Visible = False Then
                bRuning = False
                Call FileManager_Show2013()
            End If
            currentpane = Nothing

        Else
            ' Invalidating the ribbon button makes the ribbon read its pressed state again.
            GLB.xlRibbonUI.InvalidateControl("btn_fileMag")
        End If

    End Sub
    Function FileManager_RetPressed() As Boolean
        ' Before the first click this answers False without calling GetCurrentPanel2013, which
        ' would create a pane.
        If bClicked = False Then
            Return False
        End If

        If isExcel2013More() Then
            Return GetCurrentPanel2013().Visible
        Else
            If m_FileManagerPane IsNot Nothing Then
                Return m_FileManagerPane.Visible
            Else
                Return False
            End If
        End If
    End Function

    Public Function FileManager_Click(ByVal pressed As Boolean)
        On Error Resume Next

        bClicked = True
        bRuning = pressed
        If isExcel2013More() Then
            FileManager_Show2013()
        Else
            FileManager_Show2007()
        End If
    End Function

    Public Function FileManager_Show2007()
        On Error Resume Next
        If bRuning = True Then
            ' The pane and its handler are created only once and then reused. It only opens in the
            ' workbook's folder when the workbook exists as a file on disk.
            If m_FileManagerPane Is Nothing Then
                Dim FileMagPane As New FilePane
                m_FileManagerPane = CustomPanesMag.AddPane(FileMagPane, "文件管理器", GLB.xlApp.ActiveWindow)
                m_FileManagerPane.DockPosition = MsoCTPDockPosition.msoCTPDockPositionLeft


                AddHandler m_FileManagerPane.VisibleChanged, AddressOf FileManagerPane_VisibleChanged
                If System.IO.File.Exists(GLB.xlApp.ActiveWorkbook.FullName) Then
                    FileMagPane.GetIntoCurrentDir()
                End If
            End If

            m_FileManagerPane.Visible = True
            m_FileManagerPane.Width = 280
        Else
            If m_FileManagerPane Is Nothing Then
            Else
                m_FileManagerPane.Visible = False
            End If
        End If
    End Function

    Public Function FileManager_Show2013()
        On Error Resume Next
        Dim currentpane As CustomTaskPane
        currentpane = GetCurrentPanel2013()
        If bRuning = True Then
            currentpane.Visible = True
        Else
            currentpane.Visible = False
        End If
        currentpane = Nothing

        ' Hiding turns off the panes in every registered window, not just the current one.
        If bRuning = False Then
            For Each itemc As CustomTaskPane In m_dic.Values
                If itemc IsNot Nothing Then
                    itemc.Visible = False
                End If
            Next
        End If
    End Function

    Private Function GetCurrentPanel2013() As CustomTaskPane
        Dim wnd As Excel.Window
        Dim filepane As CustomTaskPane = Nothing

        wnd = GLB.xlApp.ActiveWindow
        ' The first lookup for a window creates and registers its pane, so this function always
        ' returns a pane.
        If m_dic.TryGetValue(wnd.Hwnd, filepane) = False Then
            Dim FileMagPane As New FilePane
            filepane = CustomPanesMag.AddPane(FileMagPane, "文件管理器", wnd)
            filepane.DockPosition = MsoCTPDockPosition.msoCTPDockPositionLeft
            filepane.Width = 280
            m_dic.Add(wnd.Hwnd, filepane)

            AddHandler filepane.VisibleChanged, AddressOf FileManagerPane_VisibleChanged
            If System.IO.File.Exists(GLB.xlApp.ActiveWorkbook.FullName) Then
                FileMagPane.GetIntoCurrentDir()
            End If
        End If

        GetCurrentPanel2013 = filepane
    End Function

    Private Function isExcel2013More()
        Dim excelV As Double
        ' Invariant culture makes "15.0" parse the same way in every locale. Examples: "14.0"
        ' gives 14 and returns False; "16.0" and "11.0" both return True.
        excelV = Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture)
        isExcel2013More = False
        If excelV < 12 Or excelV > 14 Then
            isExcel2013More = True
        End If
    End Function

    Public Function ReadUsalPaths() As List(Of String)
        On Error Resume Next
        Dim savedPaths As String

        savedPaths = GetSetting(m_RegSectionName, "FileManager", "paths", "")
        If savedPaths Is Nothing Then savedPaths = ""
        Dim strs = savedPaths.Split("*"c)
        Dim strsDBList As New List(Of String)
        ' The paths are joined with "*", so "C:\a*D:\b" gives two entries. An empty setting gives
        ' an empty list instead of one "" entry.
        If savedPaths <> "" Then strsDBList.AddRange(strs)
        Return strsDBList
    End Function

    Public Sub WriteUsalPaths(ByVal lst As List(Of String))
        On Error Resume Next
        Call SaveSetting(m_RegSectionName, "FileManager", "paths", String.Join("*", lst))
    End Sub

    Public Function ReadUsalExts() As List(Of String)
        On Error Resume Next
        Dim savedExts As String

        savedExts = GetSetting(m_RegSectionName, "FileManager", "exts", "")
        If savedExts Is Nothing Then savedExts = ""
        Dim strs = savedExts.Split("/"c)
        Dim strsDBList As New List(Of String)
        ' The separator is "/", so ".xlsx/.csv" gives [".xlsx", ".csv"]. An extension that
        ' contains "/" would be split when read back.
        If savedExts <> "" Then strsDBList.AddRange(strs)
        Return strsDBList
    End Function

    Public Sub WriteUsalExts(ByVal lst As List(Of String))
        On Error Resume Next
        Call SaveSetting(m_RegSectionName, "FileManager", "exts", String.Join("/", lst))
    End Sub


End Module
