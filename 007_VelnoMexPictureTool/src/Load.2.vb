' Points the Win32 DLL search path at the x64 or x86 subfolder of the application path, chosen by
' pointer size, so that later native loads by bare file name resolve there.
Imports System.IO
Imports System.Reflection

Module Load
    Private Declare Auto Function SetDllDirectory Lib "kernel32.dll" (path As String) As Boolean

    Public Sub SetDllPath()
        Dim arch As String = If(IntPtr.Size = 8, "x64", "x86")
        Dim currentAssembly As Assembly = Assembly.GetExecutingAssembly()
        Dim dllPath As String = Path.Combine(VelnoMex.Constant.GLB.AppPath, arch)
        SetDllDirectory(dllPath)  ' set dllPath as Win32api.dll search directory
    End Sub
End Module
