' Holds the field declarations for one part of the CloudFilePane user control: menu, toolbar and
' list-column controls, two public folder-name constants, a private image key, a private
' OSSControl reference and a public SynchronizationContext.
Imports VelnoMex
Imports VelnoMex.WorkGroup
Imports System.Threading
Imports Newtonsoft.Json
Imports VelnoMex.Utils
Imports office = Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CloudFilePane
    Inherits System.Windows.Forms.UserControl

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these controls WithEvents lets event handlers bind to them with Handles clauses.
    ''' </summary>
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 设置中心ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents 大图标ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 详细信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Public, so code outside this class can use the same folder names.
    ''' </summary>
    Public Const secondItem As String = "收件夹" '与本地协同文件夹配合
    Public Const thirdItem As String = "协同文件夹" '与本地协同文件夹配合

    ''' <summary>
    ''' Private, unlike the two folder-name constants, so only code inside this class can read it.
    ''' </summary>
    Private Const sharedInImageKey As String = "excel(in).png"

    ''' <summary>
    ''' Not declared WithEvents, and Nothing until assigned.
    ''' </summary>
    Private mOSS As OSSControl

    ''' <summary>
    ''' Nothing until assigned; a captured SynchronizationContext lets work be posted back to the
    ''' thread it came from, which WinForms controls need.
    ''' </summary>
    Public m_SyncContext As SynchronizationContext

End Class
