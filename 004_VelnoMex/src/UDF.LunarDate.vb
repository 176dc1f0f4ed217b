' ZhLunarDate turns a date argument into the text from ZhCalendar.GetChineseDateTime, using the
' current date and time when the argument is empty and returning #N/A when the text does not parse
' as a date.
Namespace VelnoMex
Partial Public Class UDF

    Public Function ZhLunarDate(Optional ByVal inDate = Nothing)
        On Error Resume Next

        inDate = RngorStr(inDate, True)
        If inDate Is Nothing Or String.IsNullOrEmpty(inDate) Then inDate = DateTime.Now

        Dim dt As DateTime
        Dim strDateTime As String = inDate.ToString()

        If DateTime.TryParse(strDateTime, dt) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim cndate As String = ""
        cndate = ZhCalendar.GetChineseDateTime(dt)

        Return cndate

    End Function
End Class
End Namespace
