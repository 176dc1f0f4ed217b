Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' 从已打开的工作簿中选择一张工作表（TextBox_Sheet、TextBox_RangeSheet 打开）
''' 进出：fp 工作簿全路径，fn 工作簿名，wsName 工作表名
''' </summary>
Public Class SheetSelectForm
    Inherits MyForm

    ''' <summary>
    ''' These three fields carry data both ways: the caller sets fn and wsName before showing the
    ''' dialog so that sheet starts selected, and after OK they, with fp, hold the chosen workbook's
    ''' full path, its name and the sheet name.
    ''' </summary>
    Public fp As String = ""
    Public fn As String = ""
    Public wsName As String = ""

    ''' <summary>
    ''' HideSelection is off so the preselected sheet stays highlighted even before the tree has
    ''' focus.
    ''' </summary>
    Private tvSheets As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False}
    Private WithEvents btnOK As New Button With {.Text = "确定", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "选择工作表"
        Size = New Size(320, 400)
        Controls.Add(tvSheets)
        Controls.Add(btnOK)
    End Sub

    Private Sub SheetSelectForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Errors while reading workbooks or sheets do not abort the load; execution resumes at the
        ' next statement.
        On Error Resume Next
        For Each wb As Excel.Workbook In GLB.xlApp.Workbooks
            ' The tree has two levels: a node per open workbook, with its FullName in Tag, and
            ' below it a node per worksheet.
            Dim wbNode = tvSheets.Nodes.Add(wb.Name)
            wbNode.Tag = wb.FullName
            For Each ws As Excel.Worksheet In wb.Worksheets
                Dim wsNode = wbNode.Nodes.Add(ws.Name)
                If wb.Name = fn AndAlso ws.Name = wsName Then tvSheets.SelectedNode = wsNode
            Next
        Next
        tvSheets.ExpandAll()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim node = tvSheets.SelectedNode
        ' Only a sheet node (below a workbook node) can be picked.
        If node Is Nothing OrElse node.Parent Is Nothing Then
            VelnoMex.Utils.CommHelper.MSGTT("请选择一张工作表")
            Return
        End If
        ' Workbook name and path are read from the parent node, whose Tag the Load handler filled
        ' with FullName.
        fn = node.Parent.Text
        fp = CStr(node.Parent.Tag)
        wsName = node.Text
        ' Setting DialogResult closes the modal dialog with OK; the no-selection path returns
        ' before this and leaves it open.
        DialogResult = DialogResult.OK
    End Sub
End Class
