Imports System.IO
Imports System.Security
Imports Microsoft.Office.Interop.Excel
Imports WorkbookBackup

Namespace VelnoMex
    ''' <summary>
    ''' Fast input: a saved list of entries that the ribbon's dynamic menu offers; picking one writes
    ''' it into the selected cells (or sets it as their number format).
    ''' </summary>
    Friend Module FastInputService
        ''' <summary>Entries typed in FastInputAdd_Form, taken by the next AddFastInput.</summary>
        Friend PendingItems As String() = Nothing
        ''' <summary>
        ''' This stays Nothing until the first Items call loads it. After that the in-memory list is
        ''' the working copy, and the file changes only through SaveItems.
        ''' </summary>
        Private _items As List(Of String) = Nothing

        Friend ReadOnly Property StorePath As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "VelnoMex", "FastInput.txt")
            End Get
        End Property

        ''' <summary>
        ''' A missing file gives an empty list. Every line of the file, blank ones included, becomes
        ''' one entry. The same List instance is returned each time, so callers that edit it edit
        ''' the cache directly.
        ''' </summary>
        Friend Function Items() As List(Of String)
            If _items Is Nothing Then
                _items = New List(Of String)
                If File.Exists(StorePath) Then _items.AddRange(File.ReadAllLines(StorePath))
            End If
            Return _items
        End Function

        ''' <summary>
        ''' The VelnoMex folder under roaming AppData is created first because WriteAllLines needs
        ''' the directory to exist. The whole file is then replaced with the current list.
        ''' </summary>
        Friend Sub SaveItems()
            Directory.CreateDirectory(Path.GetDirectoryName(StorePath))
            File.WriteAllLines(StorePath, Items())
        End Sub

        ''' <summary>The dynamic menu's XML: one button per entry, then the same entries as formats.</summary>
        Public Function GetLastComboItemStringArray() As String
            Dim xml As New System.Text.StringBuilder("<menu xmlns=""http://schemas.microsoft.com/office/2009/07/customui"">")
            Dim list As List(Of String) = Items()
            ' Entry i gets the ids btnFastInputItem i and btnFastInputFmt i, so ids are unique
            ' within the menu. For example, entries "A" and "B" give btnFastInputItem0 and
            ' btnFastInputItem1, then a separator, then btnFastInputFmt0 and btnFastInputFmt1.
            For i As Integer = 0 To list.Count - 1
                ' Escape turns ampersands, angle brackets and quotes into entities so an entry
                ' cannot break the attribute. The XML parser undoes this, so the tag holds the
                ' entry's original text.
                Dim t As String = SecurityElement.Escape(list(i))
                xml.Append("<button id=""btnFastInputItem" & i & """ label=""" & t & """ tag=""" & t & """ onAction=""btn_FastInputItemValue_act"" />")
            Next
            ' With no entries, the menu is an empty menu element with no separator.
            If list.Count > 0 Then
                xml.Append("<menuSeparator id=""sepFastInputFmt"" title=""格式"" />")
                For i As Integer = 0 To list.Count - 1
                    Dim t As String = SecurityElement.Escape(list(i))
                    xml.Append("<button id=""btnFastInputFmt" & i & """ label=""" & t & """ tag=""" & t & """ onAction=""btn_FastInputItemFmt_act"" />")
                Next
            End If
            xml.Append("</menu>")
            Return xml.ToString()
        End Function

        ''' <summary>Adds the entries typed in the add dialog, or else the texts of the selected cells.</summary>
        Public Sub AddFastInput()
            Dim added As New List(Of String)
            ' Entries typed in FastInputAdd_Form take priority and are cleared here, so they are
            ' used only once. Otherwise each selected cell's displayed Text is used; for example,
            ' 0.5 formatted as a percentage adds "50%".
            If PendingItems IsNot Nothing Then
                added.AddRange(PendingItems)
                PendingItems = Nothing
            Else
                Dim sel As Range = TryCast(AddInGlobals.AddInState._excelApp.Selection, Range)
                If sel Is Nothing Then Exit Sub
                For Each c As Range In sel.Cells
                    added.Add(CStr(c.Text))
                Next
            End If
            For Each s As String In added
                ' Entries are trimmed and blank ones are skipped. Contains is case-sensitive, so
                ' "abc" and "ABC" are both kept. Duplicates inside one batch are still caught
                ' because each entry is added before the next is checked.
                If s.Trim() <> "" AndAlso Not Items().Contains(s.Trim()) Then Items().Add(s.Trim())
            Next
            ' The file is rewritten even when nothing new was added.
            SaveItems()
        End Sub

        ''' <summary>Empties the list of entries.</summary>
        Public Sub StopFastInputScript()
            ' This clears the cached list and overwrites the file with zero lines.
            Items().Clear()
            SaveItems()
        End Sub

        ''' <summary>Writes the entry into every selected cell.</summary>
        Public Sub ActionFastInput(ByVal item As String)
            Dim sel As Range = TryCast(AddInGlobals.AddInState._excelApp.Selection, Range)
            If sel Is Nothing Then Exit Sub
            ' The backup is taken before the write and the undo is registered after it, both only
            ' while BackupManager is enabled. Assigning one string to a multi-cell range puts that
            ' string in every cell.
            If BackupManager.Enabled Then BackupManager.BackupRangeValue(sel)
            sel.Value = item
            If BackupManager.Enabled Then BackupManager.RegisterUndo("快速录入")
        End Sub

        ''' <summary>Sets the entry as the number format of the selected cells.</summary>
        Public Sub SelectItemFmt(ByVal item As String)
            Dim sel As Range = TryCast(AddInGlobals.AddInState._excelApp.Selection, Range)
            If sel Is Nothing Then Exit Sub
            ' This follows ActionFastInput's pattern, but backs up formats instead of values
            ' because only NumberFormat changes.
            If BackupManager.Enabled Then BackupManager.BackupRangeFormat(sel)
            sel.NumberFormat = item
            If BackupManager.Enabled Then BackupManager.RegisterUndo("快速录入格式")
        End Sub
    End Module

    ''' <summary>Asks for new fast-input entries, one per line.</summary>
    Public Class FastInputAdd_Form
        Inherits Form

        Private txtItems As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
        Private WithEvents btnOK As New Button With {.Text = "确定", .Dock = DockStyle.Bottom}

        Public Sub New()
            Text = "添加录入项（每行一项）"
            Width = 320
            Height = 300
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(txtItems)
            Controls.Add(btnOK)
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            ' Lines keeps blank lines as they are; AddFastInput trims every entry and drops the
            ' blank ones.
            FastInputService.PendingItems = txtItems.Lines
            DialogResult = DialogResult.OK
            Close()
        End Sub
    End Class

    ''' <summary>Lists the fast-input entries; the selected one can be deleted.</summary>
    Public Class FastInput_Form
        Inherits Form

        Private ListBox1 As New ListBox With {.Dock = DockStyle.Fill}
        Private WithEvents btnDelete As New Button With {.Text = "删除", .Dock = DockStyle.Bottom}

        Public Sub New()
            Text = "管理录入项"
            Width = 320
            Height = 360
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(ListBox1)
            Controls.Add(btnDelete)
            ' The list box gets a snapshot of the entries. Deleting removes by text, so with
            ' duplicate entries List.Remove drops only the first match.
            ListBox1.Items.AddRange(FastInputService.Items().ToArray())
        End Sub

        Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
            If ListBox1.SelectedItem Is Nothing Then Exit Sub
            FastInputService.Items().Remove(CStr(ListBox1.SelectedItem))
            FastInputService.SaveItems()
            ListBox1.Items.Remove(ListBox1.SelectedItem)
            ' Invalidating dmFastInput makes the ribbon ask for that control's content again, so
            ' the deleted entry disappears from it.
            If GLB.xlRibbonUI IsNot Nothing Then GLB.xlRibbonUI.InvalidateControl("dmFastInput")
        End Sub
    End Class
End Namespace
