' Answers questions about the local Excel install and the running instance held in GLB.xlApp:
' whether Excel is registered, which version it is, and whether a command bar control is disabled.
' Two version readers exist: one asks the live application, the other probes HKLM install roots
' and checks that excel.exe exists. Both return 0 when nothing is found.
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant

Namespace VelnoMex.Utils
    Public Class ExcelHelper
        Rem 判断Excel版本是否不在2007至2010之间
        Public Shared Function IsExcel2013More() As Boolean
            Dim exVersion As Double = Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture)
            ' The version is parsed with invariant culture, so "15.0" gives 15 and returns True;
            ' 12 through 14 return False, and values below 12 also return True.
            If exVersion < 12 Or exVersion > 14 Then
                Return True
            Else
                Return False
            End If
        End Function

        Rem 是否安装Excel
        Public Shared Function IsExcelInstalled() As Boolean
            Dim excelType As Type = Type.GetTypeFromProgID("Excel.Application")
            ' GetTypeFromProgID returns Nothing for an unregistered ProgID, so this checks
            ' registration without starting Excel.
            Return Not excelType Is Nothing
        End Function

        Rem 是否正在编辑
        Public Shared Function IsEditing(ByVal excelApp As Excel.Application) As Boolean
            Dim cbControl As Microsoft.Office.Core.CommandBarControl
            cbControl = excelApp.CommandBars.FindControl(1, 18, Type.Missing, Type.Missing)
            ' True only when the control is found and disabled; if FindControl finds nothing, the
            ' result is False.
            Return (Not cbControl Is Nothing) AndAlso (Not cbControl.Enabled)
        End Function
        Rem 获取Excel版本号，注意返回值可能型如:12.0
        Public Shared Function GetExcelVersion_ByRegister2() As Double
            On Error Resume Next
            Dim versions As String() = {"12.0", "11.0", "10.0", "9.0"}
            Dim excepath$
            Dim version As Double = 0
            Dim key As Microsoft.Win32.RegistryKey
            key = Microsoft.Win32.Registry.LocalMachine
            ' Versions are probed newest first and each hit overwrites version, so with both 12.0
            ' and 11.0 present the result is 11.0.
            For i = 0 To UBound(versions)
                Dim skey As Microsoft.Win32.RegistryKey = key.OpenSubKey("Software\Microsoft\Office\" & versions(i) & "\Excel\InstallRoot")
                If Not skey Is Nothing Then
                    excepath = skey.GetValue("Path").ToString
                    ' The Path value is joined directly to the file name, so it must end with a
                    ' separator.
                    If System.IO.File.Exists(excepath & "excel.exe") Then
                        version = Convert.ToDouble(versions(i), System.Globalization.CultureInfo.InvariantCulture)
                    End If
                    skey.Close()
                End If
            Next

            Return version
        End Function

        Rem 获取Excel版本号，注意返回值可能型如:12.0
        Public Shared Function GetExcelVersion_ByApp() As Double
            Dim version As Double = 0
            Try
                version = Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture)
                Log.Info("xlApp.Version:" & version.ToString)
            Catch ex As Exception
                ' Any failure, such as an unset GLB.xlApp or a non-numeric version string, yields
                ' 0.
                version = 0
            End Try
            Return version
        End Function

    End Class
End Namespace
