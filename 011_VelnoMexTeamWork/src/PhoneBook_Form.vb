Imports System.Data

''' <summary>
''' 电话簿 for the SMS tool: names and mobile numbers kept in Config\TeamworkConfig\PhoneBook.xml;
''' 写入单元格 writes the selected numbers down from the active cell.
''' </summary>
Public Class PhoneBook_Form
    Inherits Form
    ''' <summary>
    ''' This relative path is joined to GLB.AppPath in FilePath.
    ''' </summary>
    Private Const PHONEBOOK_XML As String = "Config/TeamworkConfig/PhoneBook.xml"
    Private ReadOnly table As New DataTable("PhoneBook")
    Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}

    Public Sub New()
        Text = "电话簿"
        ClientSize = New Size(420, 360)
        StartPosition = FormStartPosition.CenterScreen
        ' The columns are created before ReadXml so the rows read from the file land in these two
        ' columns. A missing file leaves the book empty.
        table.Columns.Add("姓名") : table.Columns.Add("手机号")
        If IO.File.Exists(FilePath()) Then table.ReadXml(FilePath())
        grid.DataSource = table
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        Dim save As New Button With {.Text = "保存"}
        Dim write As New Button With {.Text = "写入单元格", .AutoSize = True}
        AddHandler save.Click, Sub() SaveBook()
        AddHandler write.Click, Sub() WriteSelected()
        bar.Controls.AddRange({save, write})
        Controls.Add(grid)
        Controls.Add(bar)
    End Sub

    Private Shared Function FilePath() As String
        Return IO.Path.Combine(GLB.AppPath, PHONEBOOK_XML)
    End Function

    Public Sub SaveBook()
        ' EndEdit commits a cell still being edited, so its text reaches the table before it is
        ' written.
        grid.EndEdit()
        ' This creates the Config folder chain if it is missing and does nothing if it already
        ' exists.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilePath()))
        ' WriteSchema stores the column definitions with the rows.
        table.WriteXml(FilePath(), XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' Selected rows are taken in grid order and their 手机号 is written downward from the active
    ''' cell. For example, with rows 0 and 2 selected, the active cell gets row 0's number and the
    ''' cell below it gets row 2's. The blank new-entry row is skipped.
    ''' </summary>
    Public Sub WriteSelected()
        Dim cell = CType(GLB.xlApp.ActiveCell, Microsoft.Office.Interop.Excel.Range)
        Dim i = 0
        For Each row As DataGridViewRow In grid.Rows
            If row.Selected AndAlso Not row.IsNewRow Then
                cell.Offset(i, 0).Value = CStr(row.Cells(1).Value)
                i += 1
            End If
        Next
    End Sub
End Class
