Imports System.Runtime.InteropServices

Namespace VelnoMex
''' <summary>
''' Recognizes Excel error codes arriving as numeric values and builds COM error values from the
''' same codes. IsError checks a value against each member of ExcelErrorType, and ToComError wraps
''' one member for return through COM.
''' </summary>
Public Class ExcelErrorHelper

    Public Enum ExcelErrorType As Integer
        ErrDiv0 = -2146826281
        ErrNA = -2146826246
        ErrName = -2146826259
        ErrNull = -2146826288
        ErrNum = -2146826252
        ErrRef = -2146826265
        ErrValue = -2146826273
    End Enum

    Public Shared Function IsError(ByVal v As Object) As Boolean
        On Error Resume Next

        If (v Is Nothing) Then
            Return False
        End If

        ' A numeric string such as "-2146826281" passes this check and converts below, so it
        ' counts as an error, while text like "abc" returns False.
        If (Not IsNumeric(v)) Then
            Return False
        End If

        ' An out-of-range value throws here; Resume Next skips the assignment, so errorCode stays 0
        ' and the result is False.
        Dim errorCode As Integer = Convert.ToInt32(v)
        If (errorCode = 0) Then
            Return False
        End If

        ' Convert.ToInt32 rounds fractional input first, so -2146826281.4 becomes -2146826281 and
        ' matches ErrDiv0.
        If (errorCode = ExcelErrorType.ErrDiv0 Or errorCode = ExcelErrorType.ErrNA Or errorCode = ExcelErrorType.ErrName Or errorCode = ExcelErrorType.ErrNull Or errorCode = ExcelErrorType.ErrNum Or errorCode = ExcelErrorType.ErrRef Or errorCode = ExcelErrorType.ErrValue) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' The enum member is passed to the wrapper as its plain integer code.
    ''' </summary>
    Public Shared Function ToComError(ByVal excelError As ExcelErrorType) As Object
        On Error Resume Next
        ' ErrorWrapper marshals as a COM VT_ERROR.
        Return New ErrorWrapper(CInt(excelError))

    End Function
End Class
End Namespace
