Imports Microsoft.Win32

''' <summary>
''' The program's shared state: the detection result that ShowSolution_Form reads, and the start.
''' </summary>
Public Module glb
    ''' <summary>The add-in's name under HKCU\Software\Microsoft\Office\Excel\Addins.</summary>
    Public Const AddinName As String = "VelnoMex"
    ''' <summary>
    ''' This holds a fresh, unfilled DetectResult until Detect replaces it.
    ''' </summary>
    Public gDet As New DetectResult

    ''' <summary>
    ''' Windows Forms needs the main thread to be a single-threaded apartment for dialogs and other
    ''' COM-based features.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New Main_Form)
    End Sub

    ''' <summary>
    ''' Fills a new DetectResult from the registry (.NET through DetectNet, the add-in through AddinReger,
    ''' Excel's install root, Office's uninstall entries and Excel's file version) and keeps it in gDet.
    ''' </summary>
    Public Function Detect() As DetectResult
        Dim d As New DetectResult
        ' ver45 is only the output argument here; the version text is not kept.
        Dim ver45 As String = ""
        d.hasNet20 = DetectNet.isInstalledV2_0()
        d.hasNet35 = DetectNet.isInstalledV3_5()
        ' Either the Full or the Client profile counts as .NET 4.0.
        d.hasNet40 = DetectNet.isInstalledV4_Full() Or DetectNet.isInstalledV4_Client()
        d.hasNet45Plus = DetectNet.IsNet45PlusInstalled(ver45)
        ' A PIA counts only when this exact strong name loads from the global assembly cache.
        d.hasPIA2007 = IsInGac("Microsoft.Office.Interop.Excel, Version=12.0.0.0, Culture=neutral, PublicKeyToken=71e9bce111e9429c")
        d.hasPIA2010 = IsInGac("Microsoft.Office.Interop.Excel, Version=14.0.0.0, Culture=neutral, PublicKeyToken=71e9bce111e9429c")

        ' vers and names are paired by index and listed newest first, so the newest version with
        ' an install root wins.
        Dim vers() As String = {"16.0", "15.0", "14.0", "12.0"}
        Dim names() As String = {"2016", "2013", "2010", "2007"}
        For i As Integer = 0 To vers.Length - 1
            ' The 64-bit registry view is tried before the 32-bit one.
            For Each view As RegistryView In {RegistryView.Registry64, RegistryView.Registry32}
                Using k As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, view).OpenSubKey("SOFTWARE\Microsoft\Office\" & vers(i) & "\Excel\InstallRoot")
                    Dim path As String = If(k Is Nothing, "", CStr(k.GetValue("Path", "")))
                    ' Continue For moves on to the next registry view when this one has no install
                    ' path.
                    If path = "" Then Continue For
                    d.officeVer = names(i)
                    ' The result is 64 only when the path was found in the 64-bit view on a 64-bit
                    ' OS. On a 32-bit OS both views read the same registry, so the answer is 32.
                    d.officeBits = If(view = RegistryView.Registry64 And Environment.Is64BitOperatingSystem, 64, 32)
                    d.officeSP = GetExcelSP(vers(i), IO.Path.Combine(path, "EXCEL.EXE"))
                End Using
                ' This ends the view loop after the first view that is tried, whether or not it
                ' held a path.
                Exit For
            Next
            ' Once a version has been found, its uninstall entries are checked, and then the outer
            ' loop ends, so older versions are not examined.
            If d.officeVer <> "" Then
                '正常装的office在“卸载程序”里有登记，名为 Office14.PROPLUS 之类，家庭学生版含 HOMESTUDENT
                Using un As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall")
                    For Each n As String In If(un Is Nothing, New String() {}, un.GetSubKeyNames())
                        ' This matches a key such as "Office14." for version "14.0", or any key
                        ' containing "Retail" regardless of version.
                        If n.StartsWith("Office" & vers(i).Split("."c)(0) & ".", StringComparison.OrdinalIgnoreCase) Or n.IndexOf("Retail", StringComparison.OrdinalIgnoreCase) >= 0 Then
                            d.isOfficeFull = True
                            ' HOMESTUDENT is looked for only among the keys that matched above.
                            If n.IndexOf("HOMESTUDENT", StringComparison.OrdinalIgnoreCase) >= 0 Then d.isOfficeStudentVer = True
                        End If
                    Next
                End Using
                Exit For
            End If
        Next
        '绿色版office不在注册表里登记安装目录
        d.isOfficeGreen = (d.officeVer = "")

        Dim addinPath As String = AddinReger.GetAddinFullPath(AddinName)
        ' The add-in counts as installed only when its registered path is non-empty and the file
        ' exists there.
        d.isVelnoMexInstalled = addinPath <> "" AndAlso IO.File.Exists(addinPath)
        ' The registration counts as correct only when LoadBehavior is exactly "3".
        d.isVelnoMexRegOK = AddinReger.GetAddinLoadBehavior(AddinName) = "3"
        d.isDetected = True
        ' The result is kept in gDet before it is returned.
        gDet = d
        Return d
    End Function

    Private Function IsInGac(ByVal fullName As String) As Boolean
        Try
            ' ReflectionOnlyLoad throws when the assembly cannot be found. Returning
            ' GlobalAssemblyCache makes a copy loaded from outside the cache count as False.
            Return Reflection.Assembly.ReflectionOnlyLoad(fullName).GlobalAssemblyCache
        Catch ex As Exception
            ' Any load failure counts as not installed.
            Return False
        End Try
    End Function

    ''' <summary>"sp3" for Excel 2007 from build 6607, "sp2" for 2010 from build 7015, else the SP found by build.</summary>
    Private Function GetExcelSP(ByVal ver As String, ByVal exePath As String) As String
        ' A missing EXCEL.EXE gives no service pack.
        If Not IO.File.Exists(exePath) Then Return ""
        Dim build As Integer = FileVersionInfo.GetVersionInfo(exePath).FileBuildPart
        ' The builds are ascending thresholds for Excel 2007 (12.0) and 2010 (14.0); any other
        ' version gets an empty list and so returns "".
        Dim sp() As Integer = If(ver = "12.0", {6214, 6425, 6607}, If(ver = "14.0", {6029, 7015}, New Integer() {}))
        ' The scan runs from the highest threshold down. For example, on 12.0, build 6425 fails
        ' 6607 but meets 6425, giving "sp2"; build 6000 meets none and gives "".
        For n As Integer = sp.Length To 1 Step -1
            If build >= sp(n - 1) Then Return "sp" & n
        Next
        Return ""
    End Function
End Module

''' <summary>The operating system's bitness, for choosing the 32- or 64-bit Office patch.</summary>
Public Class GetOSystem
    ''' <summary>
    ''' This reports the bitness of the operating system, not of the running process.
    ''' </summary>
    Public Function GetOSBit() As Integer
        Return If(Environment.Is64BitOperatingSystem, 64, 32)
    End Function
End Class
