' Exposes the ribbon, the Excel application object and the install folder as module-level
' properties whose getters and setters pass straight through to GLB. Reads and writes made here
' and through GLB therefore see the same values. The module also holds three setting strings, a
' language object and a header colour index as public fields that any code in the add-in can read
' or change.
Imports System.Runtime.InteropServices.ComTypes
Imports NPOI
Namespace AddInGlobals
Module AddInState
    ''' <summary>
    ''' The ribbon, kept in the suite's shared state (GLB) so the other parts see the same one.
    ''' </summary>
    Public Property _ribbonUI As Microsoft.Office.Core.IRibbonUI
        Get
            Return GLB.xlRibbonUI
        End Get
        Set(value As Microsoft.Office.Core.IRibbonUI)
            GLB.xlRibbonUI = value
        End Set
    End Property
    ''' <summary>
    ''' TextBox_Sheet.GetSheet reads this property to search the open workbooks.
    ''' </summary>
    Public Property _excelApp As Microsoft.Office.Interop.Excel.Application
        Get
            Return GLB.xlApp
        End Get
        Set(value As Microsoft.Office.Interop.Excel.Application)
            GLB.xlApp = value
        End Set
    End Property
    ''' <summary>The install folder (GLB.AppPath).</summary>
    Public Property InstallFolder As String
        Get
            Return GLB.AppPath
        End Get
        Set(value As String)
            GLB.AppPath = value
        End Set
    End Property
    Public SettingValueTwo As String
    Public SettingValueThree As String
    Public SettingValueFour As String
    Public Language As New VelnoMex.Lan
    ''' <summary>
    ''' This is only an initial value; as a public field, any code can overwrite it.
    ''' </summary>
    Public HeaderColorIndex As Integer = 37
End Module

End Namespace
Namespace VelnoMex
Public Enum LanType
    ZH = 0
    EN = 1
End Enum

Public Class Lan
    ''' <summary>
    ''' Starts as ZH (value 0) until something assigns EN.
    ''' </summary>
    Public CurrentLanguage As LanType = LanType.ZH
    Public Function InitCulture()
        On Error Resume Next
        Exit Function

    End Function
    Public Function ReadSetting()
        On Error Resume Next
        Exit Function


    End Function
    Public Function WriteSetting(ByVal lan As LanType)
        On Error Resume Next
        Exit Function


    End Function
End Class

End Namespace
