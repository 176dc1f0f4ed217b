' Turns a remote shared workbook into a local copy that keeps only its permitted ranges, and adds
' two list-view helpers for the cloud folder pane. OpenRangePermissionsFile downloads the file and
' opens it with its password. It then rebuilds each permitted sheet so only the listed areas keep
' content, hides unlisted cells, unlocks writable ranges and protects the sheets and workbook with
' random passwords. GetIntoCurrentDir lists the active workbook's folder only when it lies under
' the user's local root, and OpenExcelFiles selects every Excel data file in the list before
' calling Open. All Excel work goes through the shared GLB.xlApp, whose alert, screen-update and
' visibility settings are changed and later restored.
Imports System.IO
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Core
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class CloudFilePane
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' 打开一个远程的权限分配文件，创建加密副本，按可写区域保护文件
    ''' </summary>
    ''' <returns>返回创建的工作薄</returns>
    Public Shared Function OpenRangePermissionsFile(ORecord As Newtonsoft.Json.Linq.JObject, localFilePath As String) As Excel.Workbook
        ' Both settings are captured before any change so that the success path and the error path
        ' can put them back.
        Dim oldDisplayAlerts As Boolean = GLB.xlApp.DisplayAlerts
        Dim oldScreenUpdating As Boolean = GLB.xlApp.ScreenUpdating
        Dim xlsx As Excel.Workbook = Nothing
        Try
            Dim remoteFilePath As String = CStr(ORecord("fileName"))
            Dim fileName = remoteFilePath.Split("/"c).Last
            Dim filePwd As String = CStr(ORecord("filePwd"))

            Dim RngPermissions As Newtonsoft.Json.Linq.JArray
            RngPermissions = ORecord("rangePermissions")

            OSSControl.GetSharedFileRangeAccessToken(remoteFilePath)
            ' An old local copy is removed so the download writes a fresh file; when no copy
            ' exists, the parent directory is created if needed.
            If File.Exists(localFilePath) Then
                File.Delete(localFilePath)
            Else
                Dim dirPath As String = Path.GetDirectoryName(localFilePath)
                If Not Directory.Exists(dirPath) Then
                    Directory.CreateDirectory(dirPath)
                End If
            End If

            OSSControl.GetObject(remoteFilePath, localFilePath)

            GLB.xlApp.DisplayAlerts = False
            ' The fifth positional argument is the open password taken from the record.
            xlsx = GLB.xlApp.Workbooks.Open(localFilePath,
                                                Type.Missing, Type.Missing, Type.Missing, filePwd,
                                                Type.Missing, Type.Missing, Type.Missing, Type.Missing,
                                                Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)

            With GLB.xlApp
                .ScreenUpdating = False
                .DisplayAlerts = False
            End With

            ' Excel stays hidden while sheets are deleted and rebuilt; both exit paths make it
            ' visible again.
            GLB.xlApp.Visible = False
            Dim newRangeAddress As New Dictionary(Of String, Excel.Range)


            ' In this first pass, each entry's sheet and address are merged per sheet whatever the
            ' permission value. For example, two entries on Sheet1 with A1:B2 and D4 give one
            ' range with two areas; these per-sheet sets decide which sheets survive.
            For index = 0 To RngPermissions.Count - 1
                Dim ORngPermission As Newtonsoft.Json.Linq.JArray = CType(RngPermissions(index), Newtonsoft.Json.Linq.JArray)
                Dim permission = ORngPermission(0)
                Dim permissionV(), wksName, rngAddress As String
                permissionV = ParseORecord.ParseRngName(permission)
                wksName = permissionV(0)
                rngAddress = permissionV(1)

                Dim r = ORngPermission(1)
                If newRangeAddress.ContainsKey(wksName) Then
                    newRangeAddress(wksName) = GLB.xlApp.Union(newRangeAddress(wksName), xlsx.Worksheets(wksName).Range(rngAddress))
                Else
                    newRangeAddress.Add(wksName, xlsx.Worksheets(wksName).Range(rngAddress))
                End If
            Next
            '获取所有可写的单元格（包括隐藏sheet)， 删除其他Sheet

            Dim xlSheet As Excel.Worksheet
            Dim xlRng As Excel.Range

            ' Sheets with no listed range are removed entirely.
            For Each xlSheet In xlsx.Worksheets
                If Not newRangeAddress.ContainsKey(xlSheet.Name) Then
                    GLB.xlApp.DisplayAlerts = False
                    xlSheet.Delete()
                End If
            Next

            Dim oRng As String
            For Each oRng In newRangeAddress.Keys

                ' The new sheet is placed right after the original so the rebuilt sheet keeps its
                ' position. Copying each area to the same address keeps the layout, and every cell
                ' outside the areas stays empty.
                Dim linkSheet As Excel.Worksheet = xlsx.Worksheets.Add(After:=xlsx.Worksheets(oRng))
                For Each xlRng In newRangeAddress(oRng).Areas
                    xlRng.Copy(linkSheet.Range(xlRng.Address))
                Next
                GLB.xlApp.DisplayAlerts = False
                xlsx.Worksheets(oRng).Delete()
                ' Renaming happens only after the original is deleted, because two sheets in one
                ' workbook cannot share a name.
                linkSheet.Name = oRng
            Next

            ' The stored ranges pointed at the deleted sheets, so they are dropped and rebuilt
            ' against the new sheets below.
            newRangeAddress.Clear()


            Dim newRngPermission As New Dictionary(Of String, Excel.Range)
            ' The second pass reads the same entries. Ranges with value 1 go into the writable
            ' set, and every entry goes into the visible set, so any other value gives a range
            ' that is visible but locked.
            For index = 0 To RngPermissions.Count - 1

                Dim ORngPermission As Newtonsoft.Json.Linq.JArray = CType(RngPermissions(index), Newtonsoft.Json.Linq.JArray)
                Dim permission = ORngPermission(0)
                Dim permissionV(), wksName, rngAddress As String
                permissionV = ParseORecord.ParseRngName(permission)
                wksName = permissionV(0)
                rngAddress = permissionV(1)
                Dim permissionValue = CInt(ORngPermission(1))

                If permissionValue = 1 Then  '可写权限
                    If newRngPermission.ContainsKey(wksName) Then
                        newRngPermission(wksName) = GLB.xlApp.Union(newRngPermission(wksName), xlsx.Worksheets(wksName).Range(rngAddress))
                    Else
                        newRngPermission.Add(wksName, xlsx.Worksheets(wksName).Range(rngAddress))
                    End If
                End If

                If newRangeAddress.ContainsKey(wksName) Then   '所有有权限的单元格
                    newRangeAddress(wksName) = GLB.xlApp.Union(newRangeAddress(wksName), xlsx.Worksheets(wksName).Range(rngAddress))
                Else
                    newRangeAddress.Add(wksName, xlsx.Worksheets(wksName).Range(rngAddress))
                End If

            Next

            For Each oRng In newRangeAddress.Keys
                ' Hiding uses the full per-sheet union of visible ranges, and it runs before the
                ' writable ranges are unlocked.
                HideUnSelectedRange(newRangeAddress(oRng))
            Next

            For Each oRng In newRngPermission.Keys
                UnLockWriteRange(newRngPermission(oRng))
            Next

            Dim sheetName, sheetPassword As String

            For Each sheetName In newRangeAddress.Keys
                ' Each sheet gets its own six-character random password, which is not kept after
                ' this loop, so no password known to this code can lift the protection.
                sheetPassword = RandomHelper.GetRandomStr(6, "")
                xlsx.Worksheets(sheetName).Protect(sheetPassword, True, True, True)
            Next

            Dim workbookPassword As String = RandomHelper.GetRandomStr(6, "")
            ' Structure protection stops the user from adding, deleting or renaming the rebuilt
            ' sheets.
            xlsx.Protect(workbookPassword, True)
            ' Activates the sheet of the first key in insertion order, which is the sheet of the
            ' first permission entry.
            xlsx.Worksheets(newRangeAddress.Keys.First).Activate()

            With GLB.xlApp
                .DisplayAlerts = oldDisplayAlerts
                .ScreenUpdating = oldScreenUpdating
                .Visible = True
            End With
            Return xlsx
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Log.Err(ex.Message)
            If xlsx IsNot Nothing Then
                xlsx.Close(False)
            End If
            With GLB.xlApp
                .DisplayAlerts = oldDisplayAlerts
                .ScreenUpdating = oldScreenUpdating
                .Visible = True
            End With
        End Try
        Return Nothing
    End Function

    Private Sub GetIntoCurrentDir()
        Try
            Dim curXlsxPath As String = GLB.xlApp.ActiveWorkbook.FullName
            If Not File.Exists(curXlsxPath) Then
                CommHelper.MSGTT("无法进入当前工作簿所在目录", MsgBoxStyle.Information, "calvevo")
                Return
            End If
            ' The trailing separator stops a sibling folder that shares the prefix from passing
            ' the check, such as a folder named alice2 when the user folder is alice.
            If (Not curXlsxPath.StartsWith(Path.Combine(OSSControl.LocalDirectory, ServerHelp.GetuserName()) & Path.DirectorySeparatorChar)) Then
                CommHelper.MSGTT("无法进入当前工作簿所在目录", MsgBoxStyle.Information, "calvevo")
                Return
            End If
            Dim curDirPath = Path.GetDirectoryName(curXlsxPath)
            ListUpdateCloudFolder(curDirPath, False)
        Catch ex As Exception
            Log.Err(ex.Message)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub OpenExcelFiles()
        If lvCloundFolder.Items.Count <= 0 Then
            Return
        End If
        ' Any earlier selection is cleared, so only the Excel files found here are opened.
        lvCloundFolder.SelectedItems.Clear()
        ' Each item's Name holds its local file path. Missing files and non-Excel files stay
        ' unselected, and an error on one item is reported without stopping the loop.
        For Each itm As ListViewItem In lvCloundFolder.Items
            Dim fp = itm.Name
            Try
                If File.Exists(fp) Then
                    If isExcelDataFile(fp) Then
                        itm.Selected = True
                    End If
                End If

            Catch ex As Exception
                Log.Err(ex.Message)
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Next

        If lvCloundFolder.SelectedItems.Count = 0 Then
            CommHelper.MSGTT("没有发现可打开的Excel文件", MsgBoxStyle.OkOnly, "calvevo")
            Return
        Else
            ' Ten or more files need confirmation, and answering No opens nothing.
            If lvCloundFolder.SelectedItems.Count >= 10 Then
                If CommHelper.MSGTT("Excel文件数量超过10个，确定全部打开?", MsgBoxStyle.YesNo, "calvevo") = MsgBoxResult.No Then
                    Return
                End If
            End If

            ' Open runs with the selection built above.
            Me.Open()
        End If
    End Sub
End Class
