' Shows the workbooks open in the shared Excel application as a checked list and lets the host
' form read which ones are ticked or selected. The list box and the private _listFile hold the
' same items in the same order: the box shows a full path or just a file name, depending on the
' full-name toggle, while _listFile always holds full paths for index lookups. Opening files
' through the dialog loads them into Excel, and RefleshData then rebuilds the list from Excel's
' Workbooks collection while keeping earlier ticks. Changes to ticks and selection, and refreshes,
' are passed on to the host through events.
Imports System.IO

Imports Microsoft.Office.Interop.Excel

Imports VelnoMex.Constant
Imports VelnoMex.Utils

Public Class WbSelect

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    Public Delegate Sub WbsSelectedChangedEventHandler(sender As Object, e As ItemCheckEventArgs)

    Public Event WbsSelectedChanged As WbsSelectedChangedEventHandler
    Public Delegate Sub SelectedWbChangedEventHandler(sender As Object, e As EventArgs)

    Public Event SelectedWbChanged As SelectedWbChangedEventHandler

    Public Delegate Sub RefleshListEventHandler(sender As Object, e As EventArgs)

    Public Event RefleshList As RefleshListEventHandler
    ''' <summary>
    ''' Full paths kept in the same order as the ckLBoxBook items, so index i in one describes item
    ''' i in the other; ListSelectFile, RefleshData and GetCurrentWb all depend on this alignment.
    ''' </summary>
    Private _listFile As New List(Of String)
    Public Property ListFile As List(Of String)

        Get
            Return _listFile
        End Get

        Set(value As List(Of String))
            ' A Nothing value keeps the current items and only refreshes the count; any other list
            ' replaces both collections, and every new item starts checked.
            If value IsNot Nothing Then
                _listFile.Clear()
                ckLBoxBook.Items.Clear()
                AddDataToCkList(value)
            End If
            TslblCount.Text = ckLBoxBook.Items.Count.ToString() + "项"
        End Set

    End Property

    Public Property ListSelectFile As List(Of String)

        Get
            Dim _list As New List(Of String)
            ' Reads the paths by index from _listFile, because the visible text may be only the
            ' file name.
            For i = 0 To ckLBoxBook.Items.Count - 1
                If ckLBoxBook.GetItemChecked(i) = True Then
                    _list.Add(_listFile(i))
                End If
            Next
            Return _list
        End Get

        Set(value As List(Of String))
            If value IsNot Nothing Then
                For i = 0 To ckLBoxBook.Items.Count - 1
                    ' Each item ends up checked only when its full path is in value; paths in
                    ' value that are not listed are ignored.
                    ckLBoxBook.SetItemChecked(i, value.Contains(_listFile(i)))
                Next
            End If
            TslblCount.Text = ckLBoxBook.Items.Count.ToString() + "项"
        End Set

    End Property

    Private Sub AddDataToCkList(lst As List(Of String))
        For Each item In lst
            ' Duplicates are skipped so the two collections stay aligned; the shortened display
            ' text is made only after the full path has been stored.
            If _listFile.Contains(item) Then
                Continue For
            Else
                _listFile.Add(item)
            End If
            If Not tsBtnFullname.Checked Then
                item = Path.GetFileName(item)
            End If
            Me.ckLBoxBook.Items.Add(item, True)
        Next
    End Sub

    Private Sub WidgetsSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Sub InitData()
        ckLBoxBook.Items.Clear()
        _listFile.Clear()
        ' Every open workbook is listed, but only the active one starts checked; for example, with
        ' three open and the second active, only item 1 is ticked.
        For Each wb As Workbook In GLB.xlApp.Workbooks
            Dim _fullname = wb.FullName
            _listFile.Add(_fullname)
            Dim _isactive = False
            If GLB.xlApp.ActiveWorkbook IsNot Nothing AndAlso _fullname = GLB.xlApp.ActiveWorkbook.FullName Then
                _isactive = True
            End If
            If Not tsBtnFullname.Checked Then
                _fullname = Path.GetFileName(_fullname)
            End If
            ckLBoxBook.Items.Add(_fullname, _isactive)
        Next
        TslblCount.Text = ckLBoxBook.Items.Count.ToString() + "项"
    End Sub

    Public Sub RefleshData()
        ' Saves the checked full paths before InitData clears them, then re-checks the ones still
        ' open, so the result is the active workbook plus the earlier ticks.
        Dim last = ListSelectFile
        InitData()
        For Each item In last
            If _listFile.Contains(item) Then
                Dim index = _listFile.IndexOf(item)
                ckLBoxBook.SetItemChecked(index, True)
            End If
        Next
        TslblCount.Text = ckLBoxBook.Items.Count.ToString() + "项"
    End Sub

    Private Sub TsbtnOpenFile_Click(sender As Object, e As EventArgs) Handles TsbtnOpenFile.Click
        Dim fd As New OpenFileDialog
        fd.Title = "选择工作簿"
        fd.Filter = "excel|*.xls;*.xlsx;*.xlsm"
        fd.Multiselect = True
        If fd.ShowDialog = DialogResult.OK Then
            Dim list = fd.FileNames.ToList()
            ' Goes backwards so that RemoveAt does not shift the indexes still to be visited.
            For i = list.Count - 1 To 0 Step -1

                ' Excel lock files whose names start with "~$" are dropped without being opened;
                ' files that Excel fails to open with a COMException are dropped as well.
                If Path.GetFileName(list(i)).Length >= 2 Then
                    If Path.GetFileName(list(i)).Substring(0, 2) = "~$" Then
                        list.RemoveAt(i)
                        Continue For
                    End If
                End If
                Dim _wb As Workbook = Nothing
                Try
                    _wb = GLB.xlApp.Workbooks.Open(list(i), False)
                Catch ex As System.Runtime.InteropServices.COMException
                    _wb = Nothing
                End Try
                If _wb Is Nothing Then
                    list.RemoveAt(i)
                End If
            Next
            ' The new paths are checked first; RefleshData then rebuilds from Excel's Workbooks
            ' and keeps those ticks, because the opened files are now in that collection.
            AddDataToCkList(list)
            RefleshData()
            TslblCount.Text = Me.ckLBoxBook.Items.Count.ToString() + "项"
            ParentForm.BringToFront()
        End If
    End Sub

    Private Sub TsbtnCheckAll_Click(sender As Object, e As EventArgs) Handles TsbtnCheckAll.Click
        Dim isCheck = TsbtnCheckAll.Checked
        ControlHelper.CheckedListBoxHelper.SelectAll(ckLBoxBook, isCheck)
    End Sub

    Public Function GetSelectWb() As List(Of Workbook)
        Dim lst As New List(Of Workbook)

        ' Paths for which GetTargetWbFullName returns Nothing are left out, so the result can be
        ' shorter than the checked list.
        For Each item In ListSelectFile
            Dim _selectWb = WorkBookHelper.GetTargetWbFullName(item)
            If _selectWb IsNot Nothing Then
                lst.Add(_selectWb)
            End If
        Next
        Return lst
    End Function

    Private Sub TsbtnReflesh_Click(sender As Object, e As EventArgs) Handles TsbtnReflesh.Click
        RefleshData()
        RaiseEvent RefleshList(Me, e)
    End Sub

    Private Sub ckLBoxBook_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ckLBoxBook.SelectedIndexChanged
        RaiseEvent SelectedWbChanged(Me, e)

    End Sub

    Private Sub ckLBoxBook_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ckLBoxBook.ItemCheck
        ' ItemCheck fires before the checked state changes, so handlers must read e.NewValue and
        ' not ListSelectFile.
        RaiseEvent WbsSelectedChanged(Me, e)
    End Sub

#Region "获取指定的单簿"

    Public Function GetCurrentWb() As Workbook
        If Me.ckLBoxBook.SelectedIndex < 0 Then
            Return Nothing
        End If
        ' The selected index is mapped through _listFile to get the full path even when only file
        ' names are shown.
        Dim _fullname = _listFile(ckLBoxBook.SelectedIndex)
        Return WorkBookHelper.GetTargetWbFullName(_fullname)
    End Function

    Public Function GetCurrentWbName() As String
        If Me.ckLBoxBook.SelectedIndex < 0 Then
            Return ""
        End If
        Return _listFile(ckLBoxBook.SelectedIndex)
    End Function

#End Region


    Private Sub TsbtnFullName_Click(sender As Object, e As EventArgs) Handles tsBtnFullname.Click
        ' Rebuilding redraws every item in the new name style while keeping the ticks.
        RefleshData()
    End Sub
End Class
