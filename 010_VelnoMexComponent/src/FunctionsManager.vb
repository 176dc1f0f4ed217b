' Keeps a shared list of function items that is built on first access from the user UI definition
' through DocHelper, and passes a control id and action on to the user UI to run a function. The
' list is filled once and then reused.
Imports Newtonsoft.Json.Linq

''' <summary>
''' 功能管理器（功能列表）
''' </summary>
Public Class FunctionsManager
    Private Shared _funLst As List(Of FunItem) = Nothing
    Public Shared ReadOnly Property FunLst As List(Of FunItem)

        Get
            ' The empty list exists before loading starts. If loading fails, the list stays empty,
            ' and later reads return that empty list without loading again.
            If _funLst Is Nothing Then
                _funLst = New List(Of FunItem)
                ReadFunsFromXml()
            End If
            Return _funLst
        End Get
    End Property

    Public Shared Sub ExcuteFunction(controlID As String, onAction As String)
        GLB.UserUI.ClikControl(controlID, onAction)
    End Sub

    ''' <summary>
    ''' 读取（从自定义xml中）
    ''' </summary>
    ''' <returns></returns>
    Private Shared Function ReadFunsFromXml() As Boolean
        Try
            Dim funDic As New Dictionary(Of String, FunItem)

            DocHelper.ReadFunsFromUserUI(funDic)

            _funLst.Clear()
            ' The collected dictionary values replace whatever the list held before.
            _funLst.AddRange(funDic.Values.ToArray)
            Return True
        Catch ex As Exception
            Utils.Log.Err(ex.ToString)
            Return False
        End Try
    End Function
End Class
