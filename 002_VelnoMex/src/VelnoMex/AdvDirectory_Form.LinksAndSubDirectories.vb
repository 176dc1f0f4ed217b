' Adds, removes and orders the "back to directory" links that tie a directory sheet to the
' worksheets its cells link to. Each directory cell's first hyperlink has a screen tip that names
' its target sheet; the removal and link-adding routines use that tip to find the sheets to
' change. Each return button is named after its sheet plus ClickRangeEndEdge.XSTR, and that name
' is how the removal code finds it again. Each routine that changes the workbook calls
' Backup.Backup_File before its edits and Backup.Backup_DoOK once they finish. Option Compare Text
' makes the string `=` tests here case-insensitive, but List.Contains still compares names
' case-sensitively.
Option Compare Text

Imports System.Reflection
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace VelnoMex

''' <summary>
''' 目录导航生成窗体
''' </summary>
Partial Public Class AdvDirectory_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' 为目录链接的工作表添加返回目录的超链接
    ''' </summary>
    Private Sub RemoveHyperLinks()
        
        ' Any exception is logged and the wait form closed, so Backup_DoOK is reached only when
        ' every cell succeeded.
        Try
            Dim wb As Excel.Workbook = GLB.xlApp.ActiveWorkbook
            
            Dim ws As Excel.Worksheet = Nothing
            
            ' The directory cells whose links point to the sheets that receive a return link.
            Dim curSelectRange As Excel.Range = Me.Textbox_rng4.GetRange()
            
            Dim CurCellText As String = Me.TextBox2.Text.Trim()
            
            ' Caption shown on the return button, or written into the cell when plain-cell style
            ' is chosen.
            Dim CurCellBackInfo As String = Me.TbShowString.Text
            
            ' The active sheet is treated as the directory; every return link points back to it.
            Dim ShtHomePage As Excel.Worksheet = CType(wb.ActiveSheet, Excel.Worksheet)
            
            ' Sheet names are gathered once so each screen tip can be checked before any sheet is
            ' indexed by name.
            Dim ShtNames = New List(Of String)
            
            For Each sht As Excel.Worksheet In wb.Worksheets
                ShtNames.Add(sht.Name)
            Next
            
            ' The backup is taken before the loops below change any sheet.
            Backup.Backup_File(wb)
            
            For i = 1 To curSelectRange.Rows.Count
                For j = 1 To curSelectRange.Columns.Count
                    Waiter.ShowMsg(ResText.CommText.Handling, "", False, 0L, False, False)
                    
                    Dim tmpCell As Excel.Range = curSelectRange.Item(i, j)
                    
                    ' Cells without a hyperlink are skipped rather than treated as errors.
                    If tmpCell.Hyperlinks.Count = 0 Then Continue For
                    
                    If tmpCell Is Nothing Then Continue For
                    
                    
                    ' The target sheet is read from the screen tip, not from the hyperlink
                    ' address.
                    Dim ShtName As String = tmpCell.Hyperlinks(1).ScreenTip
                    
                    
                    ' A screen tip that names no sheet stops the whole run at that cell; cells
                    ' handled before it keep their return links.
                    If ShtNames.Contains(ShtName) = False Then
                        
                        Waiter.CloseForm()
                        CommHelper.MSGTT(ResText.FormatArray(ResText.AdvDirectory_Form.SotreExistsError,
                                               "$ShtName",
                                               New Object() {ResText.SymbolColon, tmpCell.Value}
                                           ),
                                          MsgBoxStyle.OkOnly,
                                          ResText.AdvDirectory_Form.CreateDirectory
                                      )
                        Return
                    End If
                    
                    ws = wb.Worksheets(ShtName)
                    
                    ' With the new-row option, a fresh empty row is inserted at the TextBox2
                    ' address on each target sheet, so the button sits above the existing content
                    ' instead of over it.
                    If Me.rbNewrow.Checked Then
                        '如果插入新行
                        '插入行
                        ws.Range(CurCellText, Missing.Value).EntireRow.Insert(Missing.Value, Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                        '清除新行格式条件格式
                        ws.Range(CurCellText, Missing.Value).EntireRow.Clear()
                        '还原单元格
                        CurCellText = Me.TextBox2.Text.Trim()
                    End If
                    
                    ' The cell is passed on so the return link can point back to this exact
                    ' directory cell.
                    AddHyperLinks(ws, ShtHomePage, CurCellBackInfo, tmpCell)
                Next
            Next
            
            
            
            Waiter.CloseForm()
            CommHelper.MSGTT(ResText.AdvDirectory_Form.CreateHyperlinksFinish, MsgBoxStyle.OkOnly, ResText.AdvDirectory_Form.CreateDirectory)
            
            
            Me.Focus()
            ' Recorded only after the loop completes without an exception.
            Backup.Backup_DoOK(ResText.Undo_CreateHyperlinks)
        Catch ex As Exception
            Log.Err(ex.StackTrace & ResText.SymbolColon & ex.Message)
            Waiter.CloseForm()
        End Try
        
        
        
    End Sub
    
    ''' <summary>
    ''' 添加超链接
    ''' </summary>
    ''' <param name="ShtDirectory">添加返回链接的工作表</param>
    ''' <param name="CurCellBackInfo">返回链接显示的文字</param>
    ''' <param name="CCell">原始表的单元格</param>
    Private Sub AddHyperLinks(ByVal ShtDirectory As Excel.Worksheet,
                              ByVal ShtBack As Excel.Worksheet,
                              ByVal CurCellBackInfo As String,
                              ByVal CCell As Excel.Range)
        
        
        ' Read after any row insertion, so Top and Left give the position of the newly inserted
        ' row.
        Dim CurCellRng As Excel.Range = ShtDirectory.Range(Me.TextBox2.Text, Missing.Value)
        
        ' A 3-point inset keeps the button inside the cell's top-left corner; for example, a cell
        ' at Top 45 puts the button at 48.
        Dim ItemTopPos = Convert.ToSingle(CurCellRng.Top) + 3
        
        Dim ItemLeftPos = Convert.ToSingle(CurCellRng.Left) + 3
        
        ' The combo index picks a shape style; index 6 means no shape, with the text and link
        ' placed straight in the cell.
        If Me.cbBtnStyle.SelectedIndex <> 6 Then
            
            ' Fixed 65 x 22 point rounded rectangle.
            Dim shp As Excel.Shape = ShtDirectory.Shapes.AddShape( _
                                         MsoAutoShapeType.msoShapeRoundedRectangle, _
                                         ItemLeftPos, _
                                         ItemTopPos, _
                                         65, _
                                         22 _
                                     )
            
            ' This name is the marker RemoveAllSubDirectory and RemoveDLPsSubLine match when
            ' deleting buttons, so it must stay the same in all three places.
            shp.Name = ShtDirectory.Name & ClickRangeEndEdge.XSTR
            
            
            ' Free-floating placement keeps the button from moving or resizing with the cells
            ' around it.
            shp.Placement = Excel.XlPlacement.xlFreeFloating
            
            '输入文字
            shp.TextFrame.Characters().Text = CurCellBackInfo
            
            '设置样式
            shp.ShapeStyle = CType(9 + Me.cbBtnStyle.SelectedIndex, MsoShapeStyleIndex)
            
            
            ' The link has no external address, only a sub-address built from the directory
            ' sheet's name, two constants and the source cell's address, so a click jumps back to
            ' that cell; its screen tip is the directory sheet's name.
            ShtDirectory.Hyperlinks.Add( _
                shp, _
                "", _
                STR_ADD_HASH_pound & ShtBack.Name & STR_CELL_AT & CCell.Address, _
                ShtBack.Name _
            )
            
            ' The button shows on screen but is left out of printouts.
            shp.DrawingObject.PrintObject = False
            
        Else
            ' Plain-cell style: the caption goes into the cell and the cell itself carries the
            ' link.
            Dim TextRng As Excel.Range = ShtDirectory.Range(Me.TextBox2.Text, Missing.Value)
            TextRng.Value = CurCellBackInfo
            
            ShtDirectory.Hyperlinks.Add( _
                                         ShtDirectory.Range(Me.TextBox2.Text, Missing.Value), _
                                         "", _
                                         STR_ADD_HASH_pound & ShtBack.Name & STR_CELL_AT & CCell.Address, _
                                         ShtBack.Name _
                                        )
            
            TextRng = Nothing
        End If
        
        '设置单元格高度
        If Me.rbNewrow.Checked Then
            ' The button's bottom edge is 3 + 22 = 25 points below the row top, so a 28-point
            ' minimum keeps it inside the new row.
            If CurCellRng.Height < 28 Then
                CurCellRng.RowHeight = 28
            End If
        End If
        
        
    End Sub

    ''' <summary>
    ''' 移除所有目录中名称为某个区域的图片
    ''' </summary>
    Private Sub RemoveAllSubDirectory()

        Try
            
            ' An empty filter means every marked button is removed whatever its caption; the
            ' cell-link pass below runs only when the filter box is ticked.
            Dim inputText As String = If(cbInputText.Checked, TextBox1.Text, "")
            Dim ws As Excel.Worksheet = Nothing
            Dim wb = GLB.xlApp.ActiveWorkbook

            Dim curSelectRange As Excel.Range = Me.Textbox_rng4.GetRange()

            Dim ShtNames = New List(Of String)
            For Each sht As Excel.Worksheet In wb.Worksheets
                ShtNames.Add(sht.Name)
            Next
            
            ' Target sheets are collected and validated first, so a bad cell aborts the run before
            ' the backup and before any deletion.
            Dim sheets As New List(Of Excel.Worksheet)
            For i = 1 To curSelectRange.Rows.Count
                For j = 1 To curSelectRange.Columns.Count
                    Dim tmpCell As Excel.Range = curSelectRange.Item(i, j)
                    ' A cell without a hyperlink yields an empty name, which matches no sheet and
                    ' so aborts the run.
                    Dim ShtName As String = If(tmpCell.Hyperlinks.Count = 0, "", tmpCell.Hyperlinks(1).ScreenTip)
                    If ShtNames.Contains(ShtName) = False Then
                        CommHelper.MSGTT(ResText.FormatArray(ResText.AdvDirectory_Form.SotreExistsError,
                                               "$ShtName",
                                               New Object() {ResText.SymbolColon, tmpCell.Value}
                                           ),
                                          MsgBoxStyle.OkOnly,
                                          ResText.AdvDirectory_Form.CreateDirectory
                                      )
                        Return
                    End If
                    ws = wb.Worksheets(ShtName)
                    sheets.Add(ws)
                Next
            Next
            Backup.Backup_File(wb)

            If Me.cbInputText.Checked Then
                For Each sht In sheets
                    ' Runs backwards so clearing a cell, which drops its hyperlink, does not shift
                    ' the indexes still to be visited.
                    For h = sht.Hyperlinks.Count To 1 Step -1
                        ' Deleting a whole row can remove several links at once, so the count may
                        ' fall below h; those indexes are skipped.
                        If h > sht.Hyperlinks.Count Then Continue For
                        Dim iHyper = sht.Hyperlinks(h)
                        ' Type 0 is a range-anchored link, so only links sitting in cells are
                        ' cleared here; shape buttons are handled in the next loop.
                        If iHyper.Type = 0 AndAlso iHyper.TextToDisplay = inputText Then
                            Dim cr = CType(iHyper.Range, Excel.Range)
                            With cr
                                .Clear()
                                If cbDeleteRow.Checked Then
                                    .EntireRow.Delete(Missing.Value)
                                End If
                            End With
                        End If
                    Next
                Next
            End If
            
            
            
            
            
            For Each sht In sheets
                ' Shapes are deleted from the last index down, so earlier indexes stay valid after
                ' each Delete.
                For i = sht.Shapes.Count To 1 Step -1
                    With sht.Shapes.Item(i)
                        If .Name = sht.Name & ClickRangeEndEdge.XSTR AndAlso (inputText = "" Or
                                                                             .TextFrame.Characters().Text = inputText) Then
                            ' The row is found through the shape's top-left cell and deleted
                            ' before the shape itself.
                            If cbDeleteRow.Checked Then
                                sht.Rows(.TopLeftCell.Row).Delete
                            End If
                            .Delete()
                        End If
                    End With
                Next
            Next
            
            CommHelper.MSGTT(ResText.AdvDirectory_Form.DeleteHyperlinksFinish, MsgBoxStyle.OkOnly, ResText.AdvDirectory_Form.CreateDirectory)
            Backup.Backup_DoOK(ResText.Undo_DeleteHyperlinks)
        Catch ex As Exception
            Log.Err(ex.Message & ResText.SymbolColon & ex.StackTrace)
        End Try
        
        
    End Sub
    
    
    ''' <summary>
    ''' 移除目录与item中的分割线
    ''' </summary>
    Private Sub RemoveDLPsSubLine(ByVal tmp_WB As Excel.Workbook, Optional ByVal inputText As String = "", Optional ByVal deleteRow As Boolean = False)
        ' Same matching as the shape pass above, but over every sheet of the given workbook, with
        ' the caption filter and row deletion passed in as arguments.
        For Each sht As Excel.Worksheet In tmp_WB.Worksheets
            For i = sht.Shapes.Count To 1 Step -1
                With sht.Shapes.Item(i)
                    If .Name = sht.Name & ClickRangeEndEdge.XSTR AndAlso (inputText = "" Or
                                                                         .TextFrame.Characters().Text = inputText) Then
                        If deleteRow Then
                            sht.Rows(.TopLeftCell.Row).Delete
                        End If
                        .Delete()
                    End If
                End With
            Next
        Next
    End Sub

    ''' <summary>
    ''' The two check boxes act as a pair; an unchecked event does nothing, so clearing the other
    ''' box in code cannot start a loop.
    ''' </summary>
    Private Sub cbDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDelete.CheckedChanged
        If Me.cbDelete.Checked Then
            cbInsert.Checked = False
            Me.PanelInsert.Enabled = False
            Me.PanelDelete.Enabled = True
        End If
    End Sub

    Private Sub cbInsert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbInsert.CheckedChanged
        If Me.cbInsert.Checked Then
            cbDelete.Checked = False
            Me.PanelDelete.Enabled = False
            Me.PanelInsert.Enabled = True
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Close()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Me.Close()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        
        Try
            Dim sourceRng As Excel.Range = Textbox_rng6.GetRange()

            If sourceRng Is Nothing Then
                CommHelper.MSGTT(ResText.AdvDirectory_Form.PleaseSelectDirectoryRange, MsgBoxStyle.OkOnly, ResText.AdvDirectory_Form.CreateDirectory)
                Return
            End If
            
            ' Ordering works on one column only, since SortSubSet reads and extends column 1 of
            ' the range.
            If sourceRng.Columns.Count > 1 Then
                CommHelper.MSGTT(ResText.AdvDirectory_Form.ColumnsMustOne, MsgBoxStyle.OkOnly, ResText.AdvDirectory_Form.CreateDirectory)
                Return
            End If
            
            ' Every cell must already carry a hyperlink and non-blank text before anything is
            ' changed.
            For r = 1 To sourceRng.Rows.Count
                Dim tmpRange As Excel.Range = sourceRng.Item(r, 1)
                If tmpRange.Hyperlinks.Count = 0 Then
                    CommHelper.MSGTT(ResText.AdvDirectory_Form.TargetExistsError, MsgBoxStyle.OkOnly, ResText.AdvDirectory_Form.CreateDirectory)
                    Return
                End If
                If String.IsNullOrWhiteSpace(CStr(tmpRange.Value)) Then
                    CommHelper.MSGTT(ResText.AdvDirectory_Form.TargetTitleNameNoneWarn, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, ResText.AdvDirectory_Form.CreateDirectory)
                    Return
                End If
            Next
            
            Dim wb As Excel.Workbook = GLB.xlApp.ActiveWorkbook
            
            
            '备份
            Backup.Backup_File(wb)
            
            
            
            ' If SortSubSet throws, the catch below logs the error and the form stays open with no
            ' undo step recorded.
            SortSubSet(sourceRng)
            
            '关闭窗体
            Me.Close()
            ' Runs after the form is closed, so the undo step is recorded only when sorting
            ' finished.
            Backup.Backup_DoOK(ResText.Undo_SortDirectory)
        Catch ex As Exception
            Log.Err(ex.Message & ResText.SymbolColon & ex.StackTrace)
        End Try
        
    End Sub

    Private Sub SortSubSet(ByVal sourceRng As Excel.Range)
        Try
            '获取WB
            Dim wb As Excel.Workbook = GLB.xlApp.ActiveWorkbook
        
            '获取激活表
            Dim ws As Excel.Worksheet = CType(wb.ActiveSheet, Excel.Worksheet)
        
            '所有表名写入链表
            Dim ShtNameList As New List(Of String)
            Dim ShtName As Excel.Worksheet
            For Each ShtName In wb.Worksheets
                ShtNameList.Add(ShtName.Name)
            Next
            
            Dim singleTmp = New SingleAreaDatar
            
            Dim subInfoList As New List(Of String)
        
            Dim insertRowNumber As Integer = 0
            
            insertRowNumber = sourceRng.Rows.Count
            
            
            ' Cell values are taken in top-to-bottom order to compare against the sheet names.
            For i As Integer = 1 To sourceRng.Rows.Count
                subInfoList.Add(sourceRng.Item(i, 1).Value)
            Next
            
            
            
        
            ' Sheets not yet listed are appended under the range; for example, a range A2:A4
            ' missing sheet "X" gets a row inserted at 2 + 3 = 5, grows to A2:A5, and A5 receives
            ' "X".
            For Each subName As String In ShtNameList
                If subInfoList.Contains(subName) = False Then
                    
                    ' Computed from the current range size, so each later insert lands below the
                    ' row just added.
                    Dim start = sourceRng.Row + sourceRng.Rows.Count
                    
                    ws.Rows(start).Insert(Excel.XlInsertShiftDirection.xlShiftDown)
                    insertRowNumber += 1
                    
                    ' insertRowNumber tracks the range height, starting at the original row count
                    ' and growing by one for each name added.
                    sourceRng = sourceRng.Resize(insertRowNumber, 1)
                    
                    sourceRng(insertRowNumber, 1) = subName
                End If
                
                ' The current range, including any rows just added, is passed to the reader on
                ' every pass over the sheet names.
                singleTmp.Read(sourceRng, False)
            
            Next
            
            
            
            ' A blank column is inserted right next to the directory column before the sheet-index
            ' step runs.
            Dim setColumn As Integer = sourceRng.Column
            setColumn += 1
            ws.Columns(setColumn).Insert

            DeleteSheetThenChangeIndex(sourceRng, ShtNameList)


        
        Catch ex As Exception
            Log.Err(ex.Message & ResText.SymbolColon & ex.StackTrace)
            ' Rethrown after logging so the caller's catch also sees the failure and skips closing
            ' the form and recording the undo step.
            Throw
        End Try
        
    End Sub
    
End Class
End Namespace
