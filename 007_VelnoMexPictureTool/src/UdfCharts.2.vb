Module UdfCharts
    ''' <summary>
    ''' Module-level field, so one value is shared by every caller in the process.
    ''' </summary>
    Public shpName As String = ""
End Module
