' Detects installed .NET Framework versions by reading the NDP keys under
' HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup. Each isInstalled wrapper passes a
' version folder name to isVersionInstalled, which maps it to the real key name and reads a flag
' through HKLM_RegQueryDWordValue; the flag must equal 1. Versions 4.5 and later are found from
' the Release number in v4\Full, which CheckFor45PlusVersion turns into a version label.
' GetVersion1To4FromRegistry prints the versions it finds to the console instead of returning
' them.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Public Class DetectNet
    Public Shared Function isInstalledV1_1() As Boolean
        Return DetectNet.isVersionInstalled("v1.1")
    End Function

    Public Shared Function isInstalledV2_0() As Boolean
        Return DetectNet.isVersionInstalled("v2.0")
    End Function

    Public Shared Function isInstalledV3_0() As Boolean
        Return DetectNet.isVersionInstalled("v3.0")
    End Function

    Public Shared Function isInstalledV3_5() As Boolean
        Return DetectNet.isVersionInstalled("v3.5")
    End Function

    Public Shared Function isInstalledV4_Client() As Boolean
        Return DetectNet.isVersionInstalled("v4\Client")
    End Function

    Public Shared Function isInstalledV4_Full() As Boolean
        Return DetectNet.isVersionInstalled("v4\Full")
    End Function

    Public Shared Function isVersionInstalled(ByVal version As String) As Boolean
        On Error Resume Next
        Dim actualVersion As String = version

        Dim rtn As Boolean = False
        Dim installSuccess As Integer = 0

        '检测.NET版本
        '.net3.5及以前版本可以通过注册表HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP
        '看看有没有安装，分两中情况，1、1.0,1.1,2.0,3.0，以上版本安装后都有各自版本号的目录，比较简单。
        '第二种，3.5版本，当然这是在版本3.5安装之后升级的情况，不是全新安装的3.5，这种情况，
        '目录没有世代，需要在\NDP\v3.0\InstallSuccess，查看是否等于1
        '
        '4.0比较特殊，而且，目录在NDP\v4下面的Client 和 Full，分别里面的Install、Version、Servicing查看版本
        '这个版本可以在同一个机子上同时存在 Client Profile和Full Profile， 他们里面的注册表键完全相同，但是值不同

        Select Case version
            ' Versions 1.1 and 2.0 keep their keys under names with the full build number, so the
            ' short name is expanded; for example, "v2.0" reads NDP\v2.0.50727. Other names, such
            ' as "v4\Full", are used as given.
            Case "v1.1"
                actualVersion = "v1.1.4322"
            Case "v2.0"
                actualVersion = "v2.0.50727"
        End Select

        Dim path As String = "SOFTWARE\Microsoft\NET Framework Setup\NDP\" & actualVersion
        ' Only v3.0 keeps its flag as InstallSuccess under a Setup subkey. "v3.5" does not match
        ' this prefix and reads Install like the rest.
        If version.StartsWith("v3.0") Then
            rtn = DetectNet.HKLM_RegQueryDWordValue(path & "\Setup", "InstallSuccess", installSuccess)
        Else
            rtn = DetectNet.HKLM_RegQueryDWordValue(path, "Install", installSuccess)
        End If
        ' installSuccess stays 0 when nothing was read, so a missing key or value gives False.
        If rtn = True And installSuccess = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns whether the value was found and parsed as an integer, and writes it into value. The
    ''' value is read as text, so DWORD 1 becomes "1" and parses to 1. A missing key, a missing
    ''' value or non-numeric text returns False and leaves value unchanged.
    ''' </summary>
    Private Shared Function HKLM_RegQueryDWordValue(ByVal path As String, ByVal valueName As String, ByRef value As Integer) As Boolean
        Dim found As Boolean = False
        Try
            Dim rk As RegistryKey = Registry.LocalMachine
            Using subKey As RegistryKey = rk.OpenSubKey(path)
            If subKey IsNot Nothing Then
                Dim valueText As String = CStr(subKey.GetValue(valueName, ""))
                If Not valueText = "" Then
                    ' Returning inside Using still disposes subKey.
                    Return Integer.TryParse(valueText, value)
                End If
            End If
            End Using
        Catch ex As Exception
            found = False
        End Try
        Return found
    End Function
    ''' <summary>
    ''' 用来列出运行了以后，主机上安装的版本
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub GetVersion1To4FromRegistry()
        ' Opens the registry key for the .NET Framework entry. 
        Using ndpKey As RegistryKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, "").OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\")
            ' Get a list containing all the version subkeys in the registry. 
            For Each versionKeyName As String In ndpKey.GetSubKeyNames()
                ' Attempt to retrieve the Install DWORD value and the SP DWORD value.
                If versionKeyName.StartsWith("v") Then
                    ' Only subkeys whose names start with v are treated as version entries.
                    Dim versionKey As RegistryKey = ndpKey.OpenSubKey(versionKeyName)
                    Dim fullVersion As String = CStr(versionKey.GetValue("Version", ""))
                    Dim SP As String = versionKey.GetValue("SP", "").ToString()
                    Dim install As String = versionKey.GetValue("Install", "").ToString()
                    ' With no Install value, only the name and Version are printed. With Install
                    ' equal to 1, a line is printed only when an SP value is present.
                    If install = "" Then
                        ' No install info. Indicates pre-1.0 version. 
                        Console.WriteLine(versionKeyName & "  " & fullVersion)
                    Else
                        If SP <> "" AndAlso install = "1" Then
                            Console.WriteLine(versionKeyName & "  " & fullVersion & "  SP" & SP)
                        End If
                    End If

                    ' A version key with no Version value of its own, such as v4, holds its data
                    ' in subkeys like Client and Full, so each subkey is read and printed
                    ' indented.
                    If fullVersion = "" Then
                        ' Retrieve the subKeyNames. 
                        Dim subKeyNames As String() = versionKey.GetSubKeyNames()
                        For Each subKeyName As String In subKeyNames
                            Dim subKey As RegistryKey = versionKey.OpenSubKey(subKeyName)
                            fullVersion = CStr(subKey.GetValue("Version", ""))
                            If fullVersion <> "" Then
                                SP = subKey.GetValue("SP", "").ToString()
                            End If
                            install = subKey.GetValue("Install", "").ToString()
                            If install = "" Then
                                'No install info. Indicates pre-1.0 version 
                                Console.WriteLine(versionKeyName & "  " & fullVersion)
                            Else
                                If SP <> "" AndAlso install = "1" Then
                                    Console.WriteLine("  " & subKeyName & "  " & fullVersion & "  SP" & SP)
                                Else
                                    If install = "1" Then
                                        Console.WriteLine("  " & subKeyName & "  " & fullVersion)
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' 检测系统是否安装.NET Framework 4.5及更高版本
    ''' </summary>
    ''' <param name="ver">返回版本</param>
    ''' <returns></returns>
    ''' <remarks>由于打包起来2M+，所以不再用.NET 4.5</remarks>
    Public Shared Function IsNet45PlusInstalled(ByRef ver As String) As Boolean
        On Error Resume Next
        ' ver receives the version label, or "" when no 4.5+ release is found; a label of only
        ' spaces also counts as none.
        ver = Get45PlusFromRegistry()
        If ver.Trim = "" Then Return False Else Return True
    End Function

    ' This method requires a using statement for the following namespace: 
    ' Microsoft.Win32
    Private Shared Function [Get45PlusFromRegistry]() As String
        On Error Resume Next

        ' Reads the 32-bit view of NDP\v4\Full. A missing key or missing Release value yields "".
        Using ndpKey As RegistryKey = RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32).OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\")

            If ndpKey IsNot Nothing AndAlso ndpKey.GetValue("Release") IsNot Nothing Then
                ' Checking the version using >= will enable forward compatibility.
                Return CheckFor45PlusVersion(CInt(ndpKey.GetValue("Release")))
            Else
                Return ""
            End If
        End Using
    End Function

    ' Checking the version using >= enables forward compatibility.
    Private Shared Function CheckFor45PlusVersion(ByVal releaseKey As Integer) As String
        ' Thresholds are tested from highest to lowest, and the first one met wins. For example,
        ' 394300 is below 394802 but at least 394254, so it gives "4.6.1"; anything under 378389
        ' gives "".
        If releaseKey >= 461808 Then
            Return "4.7.2 或更高"
        ElseIf releaseKey >= 461308 Then
            Return "4.7.1"
        ElseIf releaseKey >= 460798 Then
            Return "4.7"
        ElseIf releaseKey >= 394802 Then
            Return "4.6.2"
        ElseIf releaseKey >= 394254 Then
            Return "4.6.1"
        ElseIf releaseKey >= 393295 Then
            Return "4.6"
        ElseIf releaseKey >= 379893 Then
            Return "4.5.2"
        ElseIf releaseKey >= 378675 Then
            Return "4.5.1"
        ElseIf releaseKey >= 378389 Then
            Return "4.5"
        End If
        ' This line should never execute. A non-null release key should mean
        ' that 4.5 or later is installed.
        Return ""
    End Function
End Class
