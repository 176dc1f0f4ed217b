Imports System.IO

''' <summary>
''' 文件管理器 属性: shows the file or folder's name, location, size, times and attributes; the
''' caller only creates it, so it shows itself.
''' </summary>
Public Class FormAttributes
    Inherits CFormAttributes

    Public Sub New(fullPath As String)
        Dim info As FileSystemInfo = If(Directory.Exists(fullPath), CType(New DirectoryInfo(fullPath), FileSystemInfo), New FileInfo(fullPath))
        FileName = info.Name
        FileLocation = Path.GetDirectoryName(info.FullName.TrimEnd(Path.DirectorySeparatorChar))
        If TypeOf info Is FileInfo Then
            FileType = info.Extension
            FileLength = TeamworkCommon.ToFriendlyLength(CType(info, FileInfo).Length)
        Else
            FileType = "文件夹"
            FileLength = TeamworkCommon.ToFriendlyLength(Directory.GetFiles(fullPath, "*", SearchOption.AllDirectories).Sum(Function(f) New FileInfo(f).Length))
        End If
        FileLastWriteTime = info.LastWriteTime.ToString() & "    (" & info.Attributes.ToString() & ")"
        Show()
    End Sub
End Class
