' Part of a form that takes column-matching settings against Excel workbooks. The fields hold its
' controls, declared WithEvents so that Handles clauses can bind their events. On load, the form
' reads the active workbook and sheet from the Excel application held in GLB and fills the sheet
' text boxes from them. It then runs a fixed series of refresh and initialisation routines that
' set the mode, combo box, sheet list and result options.
Imports VelnoMex
Imports VelnoMex.Constant
Imports PanGu
Imports stdole
Imports Aspose.Cells
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class MatchColsAdv_Form
    Inherits VelnoMex.Component.MyForm

    ''' <summary>
    ''' WithEvents lets handlers in this class attach to these controls with Handles clauses instead
    ''' of calling AddHandler at run time.
    ''' </summary>
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This control and txtBatchSheets are custom sheet pickers from VelnoMex.Component rather than
    ''' standard WinForms controls.
    ''' </summary>
    Friend WithEvents txtCurSheets As VelnoMex.Component.TextBox_Sheets
    Friend WithEvents ckLstCur1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents nbCurWs1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ckLstBatchCur As System.Windows.Forms.CheckedListBox
    Friend WithEvents nbCurWs2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtBatchSheets As VelnoMex.Component.TextBox_Sheets
    Friend WithEvents ckLstBatchSrc As System.Windows.Forms.CheckedListBox
    Friend WithEvents nbDataSrc2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblModeTip2 As System.Windows.Forms.Label
    Friend WithEvents ckResultLink2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckMulRlt2 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureInfo3 As VelnoMex.Component.PictureInfo
    Friend WithEvents cmbMode2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnBatchOk As System.Windows.Forms.Button
    Friend WithEvents lblBatchNum As System.Windows.Forms.Label
    Friend WithEvents btnBatchSet As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbMulDir1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMulDir2 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Runs once when the form first loads, before it is shown, so the boxes and options are filled
    ''' in before the user sees them.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ActiveWorkbook and ActiveSheet come back as Nothing when Excel has no open workbook, so
        ' each init call below sits behind a check.
        Dim Wb As Excel.Workbook = GLB.xlApp.ActiveWorkbook
        Dim Ws As Excel.Worksheet = GLB.xlApp.ActiveSheet
        If Wb IsNot Nothing Then
            ' Both txtCurWs and txtSrcWs receive the same full path, workbook name and sheet name,
            ' so both start on the active sheet.
            txtCurWs.init(Wb.FullName, Wb.Name, Ws.Name)
        End If
        If Ws IsNot Nothing Then
            txtSrcWs.init(Wb.FullName, Wb.Name, Ws.Name)
        End If
        ' These calls run only after the text boxes above have been filled, so any of them that
        ' reads those boxes sees the active sheet.
        RefreshMode1()
        ComboBoxInit()
        RefreshBatchSheets()
        RefreshCurSheets()
        CkMulRltChanged()
        RefreshMulResult2()
        RefreshResultLink()
    End Sub
End Class
End Namespace
