' Makes sure the VelnoMex.UDF add-in is registered and installed in Excel, caching success in a
' shared flag so later calls return at once. On failure it shows and logs the exception with a
' hint chosen by IsChineseVersion, then returns False.
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Public Class UDF

    Public Shared IsFunComInstalled As Boolean = False

    Public Shared Function InitUDFCom() As Boolean
        Try
            ' The flag stays False after a failure, so the next call repeats the whole search.
            If IsFunComInstalled Then
                Return True
            End If
            For Each iAddIn As Microsoft.Office.Interop.Excel.AddIn In xlApp.AddIns
                If iAddIn.progID = "VelnoMex.UDF" Then
                    If Not iAddIn.Installed Then
                        iAddIn.Installed = True
                    End If
                    IsFunComInstalled = True
                    Return True
                End If
            Next
            ' No listed add-in had that ProgID, so it is added by ProgID and then installed.
            Dim lastAD = xlApp.AddIns.Add("VelnoMex.UDF")
            lastAD.Installed = True
            IsFunComInstalled = True
            Return True
        Catch ex As Exception
            CommHelper.PR("初始化Com组件发生异常，" + ex.ToString())
            Log.Err("初始化Com组件发生异常，" & ex.ToString() & "" & IIf(IsChineseVersion(), "''插件搜索路径：%LOCALAPPDATA%\\Programs\ 或者Microsoft Office安装所在目录", "分享给别人使用时，需要安装Com组件才能正常使用！Com文件名称：VelnoMex.Fun.dll"))
        End Try
        Return False
    End Function

    Public Sub CallFun()
        On Error Resume Next

    End Sub

    Public Sub InitCom_Fun2()
        On Error Resume Next
        Dim tp As Type
        Dim uc As Object
        tp = Type.GetTypeFromProgID("VelnoMex.Fun.mUseFunINT")
        uc = Activator.CreateInstance(tp)
        ' Under On Error Resume Next, the description of any error raised above is written to
        ' Excel's status bar.
        xlApp.StatusBar = Err.Description
    End Sub

    '判断是不是中文版
    Private Shared Function IsChineseVersion() As Boolean
        On Error Resume Next
        IsChineseVersion = False
        Dim code As String = xlApp.ProductCode
        ' Compares characters 20 to 23 of ProductCode with "0804". Any error, such as a code too
        ' short to hold those characters, leaves the result False under On Error Resume Next.
        If String.Equals("0804", code.Substring(20, 4), StringComparison.InvariantCulture) Then
            IsChineseVersion = True
        End If
    End Function
End Class
