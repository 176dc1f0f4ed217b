' Holds one sending account's settings as public fields, with two shared helpers that encrypt or
' decrypt a password through Simple3Des using the same key string.
Imports VelnoMex.Utils

Public Class MailSender
    Public name As String = ""
    Public mail As String = ""
    Public pwd As String = ""
    Public smtp As String = ""
    Public port As String = ""
    Public enSSL As Boolean = False

    Shared Function EncryptPwd(ByVal s As String) As String
        On Error Resume Next
        ' Empty input returns empty without creating the cipher.
        If s = "" Then Return ""
        Dim mSimple3Des As New Simple3Des("YOUR_MAIL_KEY")
        Return mSimple3Des.EncryptData(s)
    End Function

    Shared Function DecryptPwd(ByVal s As String) As String
        On Error Resume Next
        If s = "" Then Return ""
        Dim mSimple3Des As New Simple3Des("YOUR_MAIL_KEY")
        Return mSimple3Des.DecryptData(s)
    End Function
End Class
