' Remembers the last ribbon control the user clicked and uses the ribbon XML to describe or replay
' it. RecordFunction stores the control in shared state and refreshes one ribbon button.
' ChangeButtonSupertip builds tooltip text from the stored control. LastClickFunction hands the
' stored id and a looked-up value to the callback given to Init. Init must run first, or replaying
' does nothing.
Imports Microsoft.Office.Core
Imports VelnoMex.Constant
Imports System.Xml
Imports VelnoMex.Utils

Public Class Record

    ''' <summary>
    ''' Shared by every caller and Nothing until RecordFunction runs; the other two public methods
    ''' check for that case.
    ''' </summary>
    Private Shared varIRibbonControl As IRibbonControl
    Public Delegate Sub UserClickControlProc(controlID As String, onAction As String)
    Private Shared funcDele As UserClickControlProc = Nothing

    Public Shared Sub Init(clickProc As UserClickControlProc)
        funcDele = clickProc
    End Sub

    Public Shared Sub RecordFunction(control As IRibbonControl)
        Try
            varIRibbonControl = control
            ' Invalidating makes Office query this control's callbacks again when it next redraws
            ' it.
            xlRibbonUI.InvalidateControl("RibbonButton100")
        Catch ex As Exception
            Log.Err("Record error:" + ex.ToString())
        End Try
    End Sub

    Public Shared Function ChangeButtonSupertip() As String
        Dim label As String = ""
        Dim func As String = ""
        Dim superTip As String = ""
        If Not varIRibbonControl Is Nothing AndAlso Not varIRibbonControl.Id Is Nothing Then
            ' Each GetButtonInfo call parses the XML again. If no button matches, both values stay
            ' Nothing and the concatenation below shows them as empty text.
            label = GetButtonInfo(varIRibbonControl.Id)(1)
            func = GetButtonInfo(varIRibbonControl.Id)(2)
        End If
        superTip = "对话框名称：" + label + vbCrLf + "OnAction（宏名称）：" + func
        Return superTip
    End Function

    Public Shared Sub LastClickFunction()
        If Not varIRibbonControl Is Nothing AndAlso Not varIRibbonControl.Id Is Nothing Then
            ' Index 0 holds the button's "lable" attribute, which is forwarded to the callback as
            ' the action name.
            Dim onAction As String = GetButtonInfo(varIRibbonControl.Id)(0)
            If Not funcDele Is Nothing Then
                funcDele(varIRibbonControl.Id, onAction)
            End If
        Else
            CommHelper.MSGTT("当前无功能可跳转!")
        End If
    End Sub

    Private Shared Function GetButtonInfo(buttonId As String) As String()
        Dim ribbonXml As String = GLB.RibbonXml
        Dim xd As New XmlDocument()
        xd.LoadXml(ribbonXml)

        ' Matches only elements whose qualified tag name is exactly "customUI:button".
        Dim nodeLst As XmlNodeList = xd.GetElementsByTagName("customUI:button")

        ' Declares four slots, indexes 0 to 3, and only 0 to 2 are filled. With no matching id all
        ' stay Nothing; with duplicate ids the last match wins.
        Dim strLstRet(3) As String
        For Each item As XmlNode In nodeLst
            If Not item.Attributes("id") Is Nothing AndAlso item.Attributes("id").Value = buttonId Then
                Dim label As String = item.Attributes("lable").Value
                Dim packm As String = ""
                If Not item.Attributes("packm") Is Nothing Then
                    packm = item.Attributes("packm").Value
                End If
                Dim info As String = ""
                If Not item.Attributes("info") Is Nothing Then
                    info = item.Attributes("info").Value
                End If
                strLstRet(0) = label
                strLstRet(1) = packm
                strLstRet(2) = info
            End If
        Next
        Return strLstRet
    End Function

End Class
