' Masks text in a chosen Excel range by replacing characters with asterisks. It can keep the first
' four and last four characters, or only the last four. The form reads the range into an array and
' masks each string cell there. It then backs up the original values, writes the array back, and
' records the operation.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Public Class BankIDHidePart_Form
    Public Sub New()
        MyBase.New
        '此调用是设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    Private Sub BankIDHidePart_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        Dim myRng As Excel.Range = Textbox_rng1.GetRange()
        ' Limiting the range to the used area avoids processing blank rows or columns; an empty
        ' intersection gives Nothing, which is reported below.
        myRng = GLB.xlApp.Intersect(myRng, myRng.Worksheet.UsedRange)

        If myRng Is Nothing Then
            Utils.CommHelper.MSGTT(CHS.BIHPF_getrange, MsgBoxStyle.Information, CHS.msgInformation)
            Exit Sub
        End If

        Dim UdfArr(,) As Object = Nothing
        Component.UnUseExcelHelper.ReadRange(myRng, UdfArr)
        If UdfArr Is Nothing Then
            Utils.CommHelper.MSGTT(CHS.BIHPF_readDataError, MsgBoxStyle.Critical, CHS.msgInformation)
            Exit Sub
        End If

        For i = 1 To UBound(UdfArr, 1)
            For j = 1 To UBound(UdfArr, 2)
                Dim t As String = UdfArr(i, j)
                If t IsNot Nothing Then
                    If rbMid8.Checked Then
                        If t.Length > 8 Then
                            ' A 13-character value "1234567890123" becomes "1234*****0123"; values
                            ' of eight or fewer characters are left as they are.
                            UdfArr(i, j) = t.Substring(0, 4) & GetMaskChars("*", t.Length - 8) & t.Substring(t.Length - 4)
                        End If
                    Else
                        If t.Length > 4 Then
                            ' A value "123456" becomes "**3456"; values of four or fewer
                            ' characters stay unchanged.
                            UdfArr(i, j) = GetMaskChars("*", t.Length - 4) & t.Substring(t.Length - 4)
                        End If
                    End If
                End If
            Next
        Next

        ' The original values are backed up before the masked array overwrites them.
        Component.Backup.Backup_RngValue(myRng)
        UnUseExcelHelper.WriteRange(myRng, UdfArr, myRng.Rows.Count, myRng.Columns.Count)

        Component.Backup.Backup_DoOK(CHS.BIHPF_name)
    End Sub

    Private Function GetMaskChars(ByVal maskChar As String, ByVal count As Integer) As String
        Dim t As String = ""
        For i As Integer = 1 To count
            t &= maskChar
        Next
        Return t
    End Function

    Private Sub rbMid8_CheckedChanged(sender As Object, e As EventArgs) Handles rbMid8.CheckedChanged
        ' The labels show the description and mask pattern for whichever mode is selected.
        If rbRight.Checked Then
            Label4.Text = CHS.BIHPF_Desc_Right
            Label1.Text = CHS.BIHPF_Mask_Right
        Else
            Label4.Text = CHS.BIHPF_Desc_Mid8
            Label1.Text = CHS.BIHPF_Mask_Mid8
        End If
    End Sub

End Class
End Namespace
