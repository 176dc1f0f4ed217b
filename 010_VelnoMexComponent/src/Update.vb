''' <summary>
''' Starts a background thread that waits ten seconds, then asks SoftwareVersion whether an update
''' is allowed and needed, offers the update dialog, and records the check date. Exceptions in the
''' thread are logged and not rethrown.
''' </summary>
Public Module Update
    Public Sub Update_Init()
        On Error Resume Next

        Dim autoUpdateThread As New System.Threading.Thread(AddressOf updateWork)
        autoUpdateThread.Start()
    End Sub

    ''' <summary>
    ''' 自动更新线程
    ''' </summary>
    Private Sub updateWork()
        Try
            '休息10秒，避免影响启动速度
            For i = 1 To 10
                System.Threading.Thread.Sleep(1000)
            Next

            ' Returning here skips WriteLastDate, so the stored date is left unchanged when
            ' updating is not allowed.
            If Not SoftwareVersion.isCanUpdate() Then Return

            Dim newVersionUrl As String = ""
            If SoftwareVersion.isNeedUpdate(newVersionUrl) Then
                VelnoMex.Utils.CommHelper.PR("检测到最新版本")
                If VelnoMex.Utils.CommHelper.MSGTT("检测到有新版本，是否更新？", vbYesNo, "FFCell版本更新") = MsgBoxResult.Yes Then
                    Using dlg As New Update_Form()
                        dlg.ShowDialog()
                    End Using
                End If
            End If

            ' The date is written whether or not the user accepts the update, but not if an
            ' exception occurs earlier.
            SoftwareVersion.WriteLastDate(Date.Now)

        Catch ex As Exception
            VelnoMex.Utils.Log.Err(ex.Message + ex.StackTrace)
        End Try
    End Sub
End Module
