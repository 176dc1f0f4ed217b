''' <summary>
''' Message severity levels; Info is an alias of Tip, so both equal 1.
''' </summary>
Public Enum ReportMsgType
    Success = 0
    Tip = 1
    Warning = 2
    Err = 3
    Info = Tip
End Enum
