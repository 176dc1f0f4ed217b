''' <summary>
''' Names integer result codes, such as 200 for success and 400 for failure.
''' </summary>
Enum ServerRetCode
    succeed = 200
    failed = 400
    OSSAccessFailed = 5001
    DBAccessFailed = 5002
    ErrorParam = 40020
    firstGetServerToken = 4001
    outtimtServerToken = 4002
    ErrorServerToken = 40010
End Enum
