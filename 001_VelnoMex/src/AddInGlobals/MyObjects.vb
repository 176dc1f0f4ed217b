Imports System.Runtime.InteropServices.ComTypes
Imports NPOI
Namespace AddInGlobals
''' <summary>
''' Module members are shared across the whole add-in.
''' </summary>
Module AddInState
    Public _ribbonUI As Microsoft.Office.Core.IRibbonUI
    ''' <summary>
    ''' GetSheet enumerates open workbooks through this field.
    ''' </summary>
    Public _excelApp As Microsoft.Office.Interop.Excel.Application
    Public SettingValueOne As String
    Public SettingValueTwo As String
    Public SettingValueThree As String
    Public SettingValueFour As String
    ''' <summary>
    ''' One shared Lan instance, starting with ZH as its language.
    ''' </summary>
    Public Language As New VelnoMex.Lan
    Public ConfigVersion As Integer = 37
End Module

End Namespace
Namespace VelnoMex
Public Class Lan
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
