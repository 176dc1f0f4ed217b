' Lists the current user's distribution records fetched from the server, showing each as a query
' URL, title, publish time and an expiry time 31 days after publishing. Form load and the refresh
' button both go through FreshListView, which gets string rows from GetInfoList and appends them
' to the ListView. The ListView is the state every menu action reads: the first column's text
' holds the URL used by open and copy, and each item's Tag holds the record id used by the delete
' handlers. After deleting, the list is cleared and rebuilt from the server. Export writes the
' headers and rows into a new sheet of the active Excel workbook.
Imports System.Collections.Generic
Imports VelnoMex.Resource
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.Component
Imports Newtonsoft.Json.Linq
Imports Microsoft.Office.Interop
Imports System.Data
Imports VelnoMex.TeamWork.ServerHelp
Public Class DtbManage_Form
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The record id is appended to this path, after the http prefix and the web host, to build
    ''' each row's URL.
    ''' </summary>
    Private Shared ReadOnly queryPagePath As String = "/DataDst/Query.aspx?Id="
    Private Sub DtbManage_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' The waiting message is shown before the request, and the Finally block closes it
            ' even when the fetch fails.
            Call Waiter.ShowMsg("正在请求数据", "", False, 0L, False, False)

            Call FreshListView()

        Catch ex As Exception
        Finally
        Call Waiter.CloseForm()
        End Try
    End Sub
    ''' <summary>
    ''' Each JSON object becomes a list of its property values in property order, and FreshListView
    ''' reads positions 0, 1 and 2 as id, title and time. On any exception the rows gathered so far
    ''' are returned, so a response that cannot be parsed yields an empty list.
    ''' </summary>
    Private Function GetInfoList() As List(Of List(Of String))
        GetInfoList = New List(Of List(Of String))
        Try
            Dim uName = GetuserName()
            Dim jsonStr = GetDstInfo(uName)


            Dim jarr As JArray = JArray.Parse(jsonStr)

            ' Children(Of JObject) skips any array element that is not an object.
            For Each jtoken As JObject In jarr.Children(Of JObject)()

                Dim lst As List(Of String) = New List(Of String)
                For Each jprop In jtoken.Properties()
                    Dim jv = jprop.Value.ToString
                    lst.Add(jv.ToString)
                Next
                GetInfoList.Add(lst)
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Function
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' FreshListView only appends, so the list has to be cleared first or every row would be
        ' duplicated.
        DtbListView.Items.Clear()
        Call FreshListView()

    End Sub
    Private Sub FreshListView()
        Try
            Dim infoList As List(Of List(Of String)) = New List(Of List(Of String))

            infoList = GetInfoList()
            For Each info In infoList
                ' A row with fewer than three values throws here and ends the loop, but the items
                ' already added stay in the list.
                Dim id = info(0)
                Dim webPath As String = http + webPageHost + queryPagePath + id
                Dim title As String = info(1)
                Dim dtime = info(2)
                Dim dtm As DateTime
                Dim exTime As DateTime = DateTime.Now
                ' When the time text cannot be parsed, the expiry falls back to the current moment
                ' instead of publish time plus 31 days.
                If DateTime.TryParse(dtime, dtm) Then
                    exTime = dtm.AddDays(31)
                End If
                Dim exTimeStr = exTime.ToString("yyyy/M/d HH:mm:ss")
                Dim lstitem As ListViewItem
                lstitem = New ListViewItem(webPath)
                lstitem.SubItems.Add(title)
                lstitem.SubItems.Add(dtime)
                lstitem.SubItems.Add(exTimeStr)
                ' The raw id is kept in Tag so that deletion does not have to parse it back out of
                ' the URL text.
                lstitem.Tag = info(0)
                DtbListView.Items.Add(lstitem)
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub


    Private Sub DtbListView_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DtbListView.MouseDoubleClick
        Try
            Dim hti As ListViewHitTestInfo = DtbListView.HitTest(e.Location)
            ' Only a double-click on the URL column, index 0, opens the browser. A click on empty
            ' space leaves Item as Nothing, and the resulting exception is caught.
            Dim col As Integer = hti.Item.SubItems.IndexOf(hti.SubItem)
            If col = 0 Then ' 判断是否第 0子项（列 Column ）
                Dim webPath As String = hti.Item.SubItems(col).Text '取得 双击的 子项的文字
                Dim psi As New ProcessStartInfo()
                psi.FileName = webPath
                ' Shell execution hands the URL to the default browser rather than treating it as
                ' an executable path.
                psi.UseShellExecute = True
                Process.Start(psi)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub 打开网址ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 打开网址ToolStripMenuItem.Click
        Try


            If DtbListView.SelectedItems.Count = 0 Then
                CommHelper.MSGTT("请至少选中一项", MsgBoxStyle.Information, "示例工具箱")
                Return
            End If
            ' Only the first selected row is opened.
            Dim lstitem As ListViewItem = DtbListView.SelectedItems(0)


            Dim webPath As String = lstitem.SubItems(0).Text
            Dim psi As New ProcessStartInfo()
            psi.FileName = webPath
            psi.UseShellExecute = True
            Process.Start(psi)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub 复制网址ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 复制网址ToolStripMenuItem.Click
        If DtbListView.SelectedItems.Count > 0 Then
            Dim lstitem As ListViewItem = DtbListView.SelectedItems(0)
            Dim webPath As String = lstitem.SubItems(0).Text
            Clipboard.SetText(webPath)
            stausLabel.Text = "已复制到剪贴板"
        Else
            CommHelper.MSGTT("未选中任何行", MsgBoxStyle.OkOnly, "示例工具箱")
        End If
    End Sub

    Private Sub 导出到ExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 到处到ExcelToolStripMenuItem.Click
        Try


            Dim slkWorkBook As Excel.Workbook
            slkWorkBook = GLB.xlApp.ActiveWorkbook '获取当前Excel

            ' If an export sheet with the same name already exists, the user chooses to delete it
            ' or to cancel the whole export.
            For Each sheet As Excel.Worksheet In slkWorkBook.Worksheets

                If sheet.Name.Equals("数据分发管理-导出") Then
                    If CommHelper.MSGTT("存在表数据分发管理-导出是否删除", MsgBoxStyle.OkCancel, "示例工具箱") = MsgBoxResult.Ok Then
                        sheet.Delete()
                    Else
                        Return
                    End If

                End If
            Next
            Dim sht As Excel.Worksheet = slkWorkBook.Sheets.Add()
            sht.Name = "数据分发管理-导出"

            ' One unnamed column is created per ListView column, and the first data row holds the
            ' header texts, so the header lands in sheet row 1.
            Dim dt As New DataTable
            Dim drcol = dt.NewRow()

            For Each col As ColumnHeader In DtbListView.Columns
                dt.Columns.Add()
                drcol(col.Index) = col.Text
            Next
            dt.Rows.Add(drcol)
            For Each lstitem As ListViewItem In DtbListView.Items
                Dim dr = dt.NewRow()
                For index = 0 To DtbListView.Columns.Count - 1
                    dr(index) = lstitem.SubItems(index).Text
                Next
                dt.Rows.Add(dr)
            Next

            For i = 0 To dt.Rows.Count - 1
                For k = 0 To dt.Columns.Count - 1
                    ' Excel cell indexes are 1-based, so DataTable row 0, column 0 goes to cell
                    ' (1, 1).
                    sht.Cells(i + 1, k + 1) = dt.Rows(i).Item(k).ToString
                Next
            Next
        Catch ex As Exception
            Log.Err(ex.ToString + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    Private Sub 删除记录ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除记录ToolStripMenuItem.Click
        Try


            If CommHelper.MSGTT("是否删除此发布记录", MsgBoxStyle.OkCancel, "示例工具箱") = MsgBoxResult.Cancel Then
                Return
            End If


            If DtbListView.SelectedItems.Count = 0 Then
                CommHelper.MSGTT("请至少选中一项", MsgBoxStyle.Information, "示例工具箱")
                Return
            End If
            ' The result of DelDstInfo is ignored. Because the list is rebuilt from the server
            ' afterwards, any record that failed to delete simply reappears.
            For Each lstitem As ListViewItem In DtbListView.SelectedItems
                Dim dstID As String = CStr(lstitem.Tag)
                If DelDstInfo(dstID) Then

                End If
            Next
            DtbListView.Items.Clear()
            Call FreshListView()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub 清空记录ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 清空记录ToolStripMenuItem.Click
        ' All rows are deleted, after confirmation.
        If CommHelper.MSGTT("是否清空所有发布记录", MsgBoxStyle.OkCancel, "示例工具箱") = MsgBoxResult.Cancel Then
            Return
        End If
        ' Only the ids currently shown in the list are deleted. This handler has no Try block, so
        ' a failure in DelDstInfo propagates out of the click event.
        For Each lstitem As ListViewItem In DtbListView.Items
            Dim dstID As String = CStr(lstitem.Tag)
            If DelDstInfo(dstID) Then

            End If
        Next
        DtbListView.Items.Clear()
        Call FreshListView()
    End Sub
End Class
