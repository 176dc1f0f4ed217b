Imports Newtonsoft.Json
Imports VelnoMex.Constant

Namespace VelnoMex.WorkTimeNS

    ''' <summary>One line of a work-time plan: its grade (or name), start and end time, and the overtime mark.</summary>
    Public Class GradeItem
        Public grade As String = ""
        Public min As String = ""
        Public max As String = ""
        Public jb As Boolean
    End Class

    ''' <summary>A named work-time plan (its lines), as WorkHour_Form saves, loads and WorkTimeMag_Form deletes them.</summary>
    Public Class WorkTimeItem
        Public name As String = ""
        Public lst As New List(Of GradeItem)
    End Class

    ''' <summary>Hours, workdays and days off of one row or one person; isNaN marks an unreadable time.</summary>
    Public Class StatisItem
        Public hours As Double
        Public workdays As Integer
        Public holidays As Integer
        Public isNaN As Boolean
    End Class

    ''' <summary>A section of the working day (start, end and length); jb marks overtime.</summary>
    Public Class TimeSection
        Public st As TimeSpan
        Public et As TimeSpan
        Public TRange As TimeSpan
        Public jb As Boolean
    End Class

    ''' <summary>The start and end of one work record.</summary>
    Public Class WorkPeriod
        Public st As Date
        Public et As Date
    End Class

    ''' <summary>Working days between two dates.</summary>
    Public NotInheritable Class HolidayHelper
        ''' <summary>The days from d1 to d2 (both counted); with skipWeekend, Saturdays and Sundays are left out.</summary>
        Public Shared Function GetWorkDayNum(d1 As Date, d2 As Date, skipWeekend As Boolean) As Integer
            Dim n As Integer = 0
            For d = d1.Date.Ticks To d2.Date.Ticks Step TimeSpan.TicksPerDay
                Dim w = New Date(d).DayOfWeek
                If Not skipWeekend OrElse (w <> DayOfWeek.Saturday AndAlso w <> DayOfWeek.Sunday) Then n += 1
            Next
            Return n
        End Function
    End Class

    ''' <summary>The saved plans: one JSON file in the configuration folder.</summary>
    Public Module WorkTimeConfiger
        Public ReadOnly Property ConfigFile As String
            Get
                Return IO.Path.Combine(GLB.ConfigPath, "WorkTime.json")
            End Get
        End Property

        Public Sub ReadConfig(ByRef items As List(Of WorkTimeItem))
            items.Clear()
            If Not IO.File.Exists(ConfigFile) Then Exit Sub
            items.AddRange(JsonConvert.DeserializeObject(Of List(Of WorkTimeItem))(IO.File.ReadAllText(ConfigFile)))
        End Sub

        Public Sub SaveConfig(items As List(Of WorkTimeItem))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ConfigFile))
            IO.File.WriteAllText(ConfigFile, JsonConvert.SerializeObject(items, Formatting.Indented))
        End Sub
    End Module

End Namespace
