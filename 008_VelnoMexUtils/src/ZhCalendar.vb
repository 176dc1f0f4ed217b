Imports System.Globalization

Namespace VelnoMex
''' <summary>
''' Chinese lunar calendar text of a date, such as 甲辰年正月初一 for 2024-02-10.
''' </summary>
Public Module ZhCalendar
    Private ReadOnly cal As New ChineseLunisolarCalendar()
    Private Const Stems As String = "甲乙丙丁戊己庚辛壬癸"
    Private Const Branches As String = "子丑寅卯辰巳午未申酉戌亥"
    Private ReadOnly MonthNames() As String = {"正", "二", "三", "四", "五", "六", "七", "八", "九", "十", "冬", "腊"}
    Private ReadOnly DayNames() As String = {"初", "十", "廿", "三"}
    Private Const Digits As String = "十一二三四五六七八九"

    ''' <summary>
    ''' Sexagenary year, month (闰 before a leap month) and day. Dates outside the calendar's range
    ''' throw ArgumentOutOfRangeException.
    ''' </summary>
    Public Function GetChineseDateTime(ByVal dt As DateTime) As String
        Dim year As Integer = cal.GetYear(dt)
        Dim month As Integer = cal.GetMonth(dt)
        Dim day As Integer = cal.GetDayOfMonth(dt)
        Dim leap As Integer = cal.GetLeapMonth(year)
        Dim isLeap As Boolean = leap > 0 AndAlso month = leap
        ' In a leap year the months after the leap month are numbered one higher.
        If leap > 0 AndAlso month >= leap Then month -= 1
        Dim cycle As Integer = cal.GetSexagenaryYear(dt)
        Dim yearText As String = Stems(cal.GetCelestialStem(cycle) - 1) & Branches(cal.GetTerrestrialBranch(cycle) - 1)
        Dim dayText As String
        Select Case day
            Case 10 : dayText = "初十"
            Case 20 : dayText = "二十"
            Case 30 : dayText = "三十"
            Case Else : dayText = DayNames(day \ 10) & Digits(day Mod 10)
        End Select
        Return yearText & "年" & If(isLeap, "闰", "") & MonthNames(month - 1) & "月" & dayText
    End Function
End Module
End Namespace
