' COM plumbing for the UDF class. The registration hooks add or remove a Programmable subkey under
' the class's CLSID, so Excel offers the class as an automation add-in, and set InprocServer32 to
' the full mscoree.dll path. OnConnection stores the host Application in GLB.xlApp, which the
' worksheet functions call into, and OnDisconnection clears it.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
<ComVisible(True)>
<ClassInterface(ClassInterfaceType.AutoDual)>
<Guid("EA68828E-E1CA-4037-A480-67629299A65C")>
<ProgId("VelnoMex.UDF")>
Partial Public Class UDF
    Implements Extensibility.IDTExtensibility2

#Region "COM Registration Function(s)"
    <ComRegisterFunction()>
    Public Shared Sub RegisterFunction(ByVal type As Type)
        ' Builds CLSID\{GUID}\Programmable from the class GUID in upper case.
        Dim key As String = GetSubKeyName(type, "Programmable")
        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(key).Close()
        Dim RegKey As Microsoft.Win32.RegistryKey
        RegKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(GetSubKeyName(type, "InprocServer32"), True)
        ' The key's default value becomes the full path of mscoree.dll in the system directory.
        RegKey.SetValue("", System.Environment.SystemDirectory & "\mscoree.dll", Microsoft.Win32.RegistryValueKind.String)
        RegKey.Close()
    End Sub

    <ComUnregisterFunction()>
    Public Shared Sub UnregisterFunction(ByVal type As Type)
        Dim key As String = GetSubKeyName(type, "Programmable")
        ' False means a missing key raises no exception.
        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey(key, False)
    End Sub

    Private Shared Function GetSubKeyName(ByVal type As Type, ByVal subKeyName As String)
        Dim s As New System.Text.StringBuilder()
        s.Append("CLSID\{")
        s.Append(type.GUID.ToString().ToUpper())
        s.Append("}\")
        s.Append(subKeyName)
        Return s.ToString()
    End Function

#End Region

#Region "Implementation of IDTExtensibility2"
    Public Sub OnConnection(Application As Object, ConnectMode As Extensibility.ext_ConnectMode, AddInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
        ' Only the first connection sets the application; later ones keep it.
        If GLB.xlApp Is Nothing Then
            GLB.xlApp = Application
        End If
    End Sub

    Public Sub OnDisconnection(RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
        If GLB.xlApp IsNot Nothing Then
            GLB.xlApp = Nothing
        End If
    End Sub

    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate

    End Sub

    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete

    End Sub

    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown

    End Sub

#End Region

#Region "Object members hidden from COM"
    ''' <summary>
    ''' Hidden from COM so that the AutoDual interface, and with it Excel's function list, does not
    ''' expose Equals, GetHashCode and ToString.
    ''' </summary>
    <ComVisible(False)>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Return MyBase.Equals(obj)
    End Function

    <ComVisible(False)>
    Public Overrides Function GetHashCode() As Integer
        Return MyBase.GetHashCode()
    End Function

    <ComVisible(False)>
    Public Overrides Function ToString() As String
        Return MyBase.ToString()
    End Function
#End Region

#Region "Win32 API"
    ' Win32 DLL
    Declare Sub Sleep Lib "kernel32" ( _
          ByVal dwMilliseconds As Integer)
#End Region


End Class
End Namespace
