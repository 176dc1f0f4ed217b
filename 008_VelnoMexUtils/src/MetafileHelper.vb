Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace VelnoMex.Utils
''' <summary>
''' Reads the enhanced metafile that Range.CopyPicture leaves on the clipboard (the managed
''' clipboard hands it out only as an unusable object).
''' </summary>
Public Class MetafileHelper
    Private Const CF_ENHMETAFILE As Integer = 14

    <DllImport("user32.dll")> Private Shared Function OpenClipboard(hWndNewOwner As IntPtr) As Boolean
    End Function
    <DllImport("user32.dll")> Private Shared Function CloseClipboard() As Boolean
    End Function
    <DllImport("user32.dll")> Private Shared Function IsClipboardFormatAvailable(format As Integer) As Boolean
    End Function
    <DllImport("user32.dll")> Private Shared Function GetClipboardData(uFormat As Integer) As IntPtr
    End Function
    <DllImport("gdi32.dll")> Private Shared Function CopyEnhMetaFile(hemfSrc As IntPtr, lpszFile As String) As IntPtr
    End Function

    ''' <summary>A copy of the clipboard's enhanced metafile, or Nothing when it holds none.</summary>
    Public Shared Function GetEnhMetafileOnClipboard(hWnd As IntPtr) As Metafile
        If Not OpenClipboard(hWnd) Then Return Nothing
        Try
            If Not IsClipboardFormatAvailable(CF_ENHMETAFILE) Then Return Nothing
            Dim hemf As IntPtr = GetClipboardData(CF_ENHMETAFILE)
            If hemf = IntPtr.Zero Then Return Nothing
            ' The clipboard owns hemf, so a copy is handed to the Metafile, which then owns it.
            Return New Metafile(CopyEnhMetaFile(hemf, Nothing), True)
        Finally
            CloseClipboard()
        End Try
    End Function
End Class
End Namespace
