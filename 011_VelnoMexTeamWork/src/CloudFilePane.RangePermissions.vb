Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports VelnoMex.Utils
Imports Aliyun.OSS
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Web.UI.WebControls
Imports VelnoMex.Component
Imports VelnoMex.Constant

Partial Public Class CloudFilePane
    Inherits UserControl


    ''' <summary>
    ''' Opens a shared co-edit file cut down to the ranges granted in ORecord: fileName is the OSS
    ''' key with "/" separators, filePwd opens it, and rangePermissions holds pairs of range name
    ''' and write flag. The file is downloaded to localFilePath, unlisted sheets are removed, each
    ''' kept sheet is rebuilt from its granted areas, ungranted cells are hidden, writable ranges
    ''' unlocked, and sheets and workbook protected. It returns the workbook, or Nothing on any
    ''' failure.
    ''' </summary>
    Public Shared Function OpenRangePermissionsFile(ORecord As JObject, localFilePath As String) As Excel.Workbook
        Dim filePath = CType(ORecord("fileName"), String)
        Dim fileName = filePath.Split("/"c).Last()
        Dim password = CType(ORecord("filePwd"), String)
        Dim rangePermissions As JArray = ORecord("rangePermissions")
        Dim displayAlerts As Boolean
        Dim screenUpdating As Boolean
        ' settingsSaved tells the Catch block whether displayAlerts and screenUpdating hold
        ' captured values worth restoring.
        Dim settingsSaved As Boolean = False
        Dim xlbook As Excel.Workbook = Nothing
        Try
            '获取一个开放的单文件访问权限的ACCESSTOKEN
            Dim accessToken = OSSControl.GetSharedFileRangeAccessToken(filePath)
            ' An old local copy is deleted before the download; when none exists, its folder is
            ' created so GetObject has somewhere to write.
            If File.Exists(localFilePath) Then
                File.Delete(localFilePath)
            Else
                Dim dir = Path.GetDirectoryName(localFilePath)
                If Not Directory.Exists(dir) Then
                    Directory.CreateDirectory(dir)
                End If
            End If
            OSSControl.GetObject(filePath, localFilePath)
            With GLB.xlApp
                displayAlerts = .DisplayAlerts
                screenUpdating = .ScreenUpdating
            End With
            settingsSaved = True
            GLB.xlApp.DisplayAlerts = False
            ' The fifth positional argument of Workbooks.Open is the open password.
            xlbook = GLB.xlApp.Workbooks.Open(localFilePath,,,,password)  'filePath

            With GLB.xlApp
                .ScreenUpdating = False : .DisplayAlerts = False
            End With
            ' Excel stays hidden while the workbook is rebuilt, so intermediate sheets are never
            ' shown.
            GLB.xlApp.Visible = False

            ' First pass: one entry per sheet name holding the union of all granted ranges,
            ' writable or not; for example, grants on Sheet1 A1:B2 and D5 give one key Sheet1 with
            ' two areas.
            Dim rangeAddressList = New Dictionary(Of String, Excel.Range)()
            For i As Integer = 0 To rangePermissions.Count - 1
                Dim list As JArray = rangePermissions(i)
                Dim fullRngName As String = list(0)
                Dim singleRange() As String = ParseORecord.ParseRngName(fullRngName)
                Dim strSheetName As String = singleRange(0)
                Dim strRangeName As String = singleRange(1)
                Dim writePermission As Integer = list(1)
                If rangeAddressList.ContainsKey(strSheetName) Then
                    rangeAddressList(strSheetName) = GLB.xlApp.Union(rangeAddressList(strSheetName),
                                                                     xlbook.Worksheets(strSheetName).Range(strRangeName))
                Else
                    rangeAddressList.Add(strSheetName, xlbook.Worksheets(strSheetName).Range(strRangeName))
                End If
            Next

            '仅留下有相关授权的sheet页
            For Each xlSheet As Excel.Worksheet In xlbook.Worksheets
                ' Any sheet with no granted range is deleted; DisplayAlerts off suppresses Excel's
                ' delete confirmation.
                If Not rangeAddressList.ContainsKey(xlSheet.Name) Then
                    GLB.xlApp.DisplayAlerts = False
                    xlSheet.Delete()
                End If
            Next

            '将授权的区域复制到新的sheet页
            For Each sheetName As String In rangeAddressList.Keys
                ' The new sheet is added after the original; each granted area is copied to the
                ' same address, then the original is deleted and its name reused, so only granted
                ' cells keep their content.
                Dim newSheet As Excel.Worksheet = xlbook.Worksheets.Add(Type.Missing, xlbook.Worksheets(sheetName), Type.Missing, Type.Missing)
                '遍历所有的Area区域
                For Each rng As Excel.Range In rangeAddressList(sheetName).Areas
                    rng.Copy(newSheet.Range(rng.Address(, , Excel.XlReferenceStyle.xlA1)))
                Next
                GLB.xlApp.DisplayAlerts = False

                xlbook.Worksheets(sheetName).Delete()
                newSheet.Name = sheetName
            Next

            ' The stored ranges pointed at the deleted sheets, so the map is cleared and rebuilt
            ' against the new sheets of the same names.
            rangeAddressList.Clear()

            '我们利用`ParseRngName`获得文件中涉及到的所有sheet页的sheet列表
            Dim VisibilerangeAddressList = New Dictionary(Of String, Excel.Range)()
            For i As Integer = 0 To rangePermissions.Count - 1
                Dim list As JArray = rangePermissions(i)
                Dim fullRngName As String = list(0)
                Dim singleRange() As String = ParseORecord.ParseRngName(fullRngName)
                Dim strSheetName As String = singleRange(0)
                Dim strRangeName As String = singleRange(1)
                Dim writePermission As Integer = list(1)

                ' Only entries with write flag 1 go into the unlock map; every entry, whatever its
                ' flag, goes into rangeAddressList and stays visible.
                If writePermission = 1 Then
                    If VisibilerangeAddressList.ContainsKey(strSheetName) Then
                        VisibilerangeAddressList(strSheetName) = GLB.xlApp.Union(VisibilerangeAddressList(strSheetName),
                                                                                 xlbook.Worksheets(strSheetName).Range(strRangeName))

                    Else
                        VisibilerangeAddressList.Add(strSheetName, xlbook.Worksheets(strSheetName).Range(strRangeName))
                    End If
                End If

                If rangeAddressList.ContainsKey(strSheetName) Then
                    rangeAddressList(strSheetName) = GLB.xlApp.Union(rangeAddressList(strSheetName),
                                                                     xlbook.Worksheets(strSheetName).Range(strRangeName))
                Else
                    rangeAddressList.Add(strSheetName, xlbook.Worksheets(strSheetName).Range(strRangeName))
                End If
            Next
            '将未授权的区域隐藏掉
            For Each sheetName As String In rangeAddressList.Keys
                ' Hiding and unlocking both run before the protection below.
                HideUnSelectedRange(rangeAddressList(sheetName))
            Next
            '解锁授权的区域
            For Each sheetName As String In VisibilerangeAddressList.Keys
                UnLockWriteRange(VisibilerangeAddressList(sheetName))
            Next
            '为每个sheet设置保护
            For Each sheetName As String In rangeAddressList.Keys
                ' Each sheet gets its own random six-character password, held only in this local
                ' variable, with drawing objects, contents and scenarios protected.
                Dim sheetPwd = RandomHelper.GetRandomStr(6, "")
                xlbook.Worksheets(sheetName).Protect(sheetPwd, True, True, True)
            Next
            Dim bookPwd = RandomHelper.GetRandomStr(6, "")
            ' Protecting the structure blocks adding, deleting or renaming sheets in the reduced
            ' workbook.
            xlbook.Protect(bookPwd, True)
            '定位到第一个sheet
            CType(xlbook.Worksheets(rangeAddressList.Keys.First()), Excel._Worksheet).Activate()

            ' The user's alert and screen-update settings come back and Excel is shown again
            ' before the workbook is returned.
            With GLB.xlApp
                .DisplayAlerts = displayAlerts
                .ScreenUpdating = screenUpdating
                .Visible = True
            End With
            Return xlbook
        Catch ex As Exception : Console.WriteLine(ex.Message)
            ' On failure a partly built workbook is closed unsaved, and settings are restored only
            ' if they were captured; the function then returns Nothing.
            If xlbook IsNot Nothing Then
                xlbook.Close(False)
            End If
            If settingsSaved Then
                With GLB.xlApp
                    .DisplayAlerts = displayAlerts
                    .ScreenUpdating = screenUpdating
                    .Visible = True
                End With
            End If
        End Try
        Return Nothing
    End Function

End Class
