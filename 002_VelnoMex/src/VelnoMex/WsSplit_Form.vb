' Splits the active Excel worksheet according to options on this form, with case-insensitive
' string comparison under Option Compare Text. On load, helper routines set up the controls, and
' every tab's export folder defaults to a timestamped folder on the desktop. The split button
' checks the chosen options, backs up the workbook and stores the sheet in the ws field. It then
' runs SplitWorksheet with both buttons disabled and finishes with Backup_DoOK.
Option Compare Text
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports MSExcel = Microsoft.Office.Interop.Excel
Namespace VelnoMex
Partial Public Class WsSplit_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents Button7 As Button
    Friend WithEvents ckAddNum As CheckBox
    Friend WithEvents ckMerge As CheckBox
    Friend WithEvents ckAddNum2 As CheckBox
    Friend WithEvents ckMerge2 As CheckBox
    Friend WithEvents ckMerge3 As CheckBox
    Friend WithEvents Label24 As Label
    Friend WithEvents txtSumCol As TextBox
    Friend WithEvents ckAddSumfx As CheckBox
    Friend WithEvents Label27 As Label
    Friend WithEvents txtSumCol2 As TextBox
    Friend WithEvents ckAddSumfx2 As CheckBox
    Friend WithEvents txtSumCol3 As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents ckSumfx3 As CheckBox
    Friend WithEvents txtKey As TextBox
    Friend WithEvents PanelMore1 As Panel
    Friend WithEvents lbtnMore As LinkLabel
    Friend WithEvents Label25 As Label
    Friend WithEvents txtDelCol As TextBox
    Friend WithEvents ckDelCol As CheckBox
    Friend WithEvents lbtnMore2 As LinkLabel
    Friend WithEvents lbtnMore3 As LinkLabel
    Friend WithEvents PanelMore2 As Panel
    Friend WithEvents PanelMore3 As Panel
    Friend WithEvents cbKey As ComboBox
    Friend WithEvents txtKey2 As TextBox
    Friend WithEvents txtKey3 As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents txtDelCol2 As TextBox
    Friend WithEvents ckDelCol2 As CheckBox
    Friend WithEvents ckSheetKeep3 As CheckBox
    Friend WithEvents ckSheetKeep As CheckBox
    Friend WithEvents ckSheetKeep2 As CheckBox

    Private Sub FormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If any setup step fails, it is skipped and the remaining steps still run.
        On Error Resume Next

        TabPage1.Select()
        FCtrl(True)
        Fchk()
        FCkMerge()
        FChkShType()
        FChkSeq()
        cmbExt3.SelectedIndex = 0

        ''列关键字
        cbKey.SelectedIndex = 0

        ''默认导出目录
        Dim sfolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), ResText.FormatArray(R.PublicFolder, "", Now.ToString("yyyyMMddHHmm")))
        ' The timestamp has minute precision, so runs within the same minute get the same default
        ' folder.
        TBFolder.Text = sfolder
        TBFolder2.Text = sfolder
        TBFolder3.Text = sfolder

        FactorCorrelation()
        SetGridViewFontSize()
    End Sub
    ''' <summary>
    ''' Refresh repaints the status strip at once. An error, such as a position outside the progress
    ''' bar's range, is ignored.
    ''' </summary>
    Private Sub UpdState(pos As Integer, s As String)
        On Error Resume Next
        lblState.Text = s
        ProgressBar1.Value = pos
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Button2 is also bound here, so both buttons close the form.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click, Button2.Click
        Me.Close()
    End Sub
    Private ws As MSExcel.Worksheet
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        ws = GLB.xlApp.ActiveSheet
        If ws Is Nothing Then
            CommHelper.MSGTT(R.Msg_CantGetSheet)
            Exit Sub
        End If

        ' Each column list is checked only when its option is ticked. An empty or invalid list
        ' stops the run before the backup is made.
        If ckAddSumfx.Checked Then
            '添加公式 
            Dim colname As String = txtSumCol.Text
            If colname = "" OrElse Not (Me.IsValidColumnList(colname)) Then
                CommHelper.MSGTT(R.Msg_InputCols)
                Exit Sub
            End If
        End If

        If ckDelCol.Checked Then
            Dim rdelcol As String = txtDelCol.Text
            If rdelcol = "" OrElse Not (Me.IsValidColumnList(rdelcol)) Then
                CommHelper.MSGTT(R.Msg_ColumnNumberError)
                Exit Sub
            End If
        End If

        ' A used range that fills every sheet row only triggers a notice. The split still goes
        ' ahead.
        If ws.UsedRange.Rows.Count >= ws.Rows.Count Then
            CommHelper.MSGTT(ResText.FormatArray(R.MsgWsSplit, "", ws.Rows.Count), MsgBoxStyle.Information)
        End If

        Backup.Backup_File(ws.Parent) '备份
        ' Under Resume Next, an error raised inside SplitWorksheet still reaches the lines that
        ' re-enable the buttons and restore the caption.
        Button1.Enabled = False
        Button2.Enabled = False
        Button1.Text = R.Com_Dealing
        SplitWorksheet()
        Button1.Text = R.Btn_WsSplit
        Button1.Enabled = True
        Button2.Enabled = True
        Backup.Backup_DoOK(R.Bak_GoToFolder)
    End Sub
End Class
End Namespace
