Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' The add-in's shared state, read by every part of the suite. The add-in fills it when it starts
''' (xlApp, xlRibbonUI, Addin, UserUI, isWPS, ExcelVersion, Version, RibbonXml, xlAppWin).
''' </summary>
Public Module GLB
    Public xlApp As Microsoft.Office.Interop.Excel.Application
    Public xlAppWin As IWin32Window
    Public xlRibbonUI As Microsoft.Office.Core.IRibbonUI
    ''' <summary>The add-in object (ThisAddIn): CustomTaskPanes and the ribbon callbacks.</summary>
    Public Addin As Object
    Public UserUI As IUserUIContext
    Public isWPS As Boolean
    Public ExcelVersion As Double
    Public Version As String = ""
    Public RibbonXml As String = ""
    ''' <summary>The add-in's install folder, where its assemblies lie.</summary>
    Public AppPath As String = Path.GetDirectoryName(GetType(GLB).Assembly.Location)
    Public TmpPath As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "VelnoMex")).FullName
    Public WebView2TmpPath As String = Path.Combine(TmpPath, "WebView2")
    Public WebConfigurl As String = ""
    Public VelnoMexRegApp As String = "Software\VelnoMex"
    Public IniFile As New IniFileInfo
    ''' <summary>Above this many cells a tool shows the wait window.</summary>
    Public WaitShowMinCount As Integer = 10000
    ''' <summary>Used ranges are cut to the cells that hold data.</summary>
    Public onlyDataArea As Boolean = True
    Public Const UsedRange As String = "使用区域"
    ''' <summary>Extension of the old binary workbook, whose sheets hold 65536 rows and 256 columns.</summary>
    Public Const XlsExt As String = ".xls"
    ''' <summary>Joins a name and its counter, as in "Sheet1-2".</summary>
    Public Const SymBar As String = "-"

    Public ReadOnly Property ConfigPath As String
        Get
            Return Path.Combine(AppPath, "Config")
        End Get
    End Property

    Public Class IniFileInfo
        ''' <summary>Registry application name under HKCU\Software.</summary>
        Public ConfigAppName As String = "VelnoMex"
    End Class
End Module
