Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

' Stand-in for NewMem.LoginHelper, the outside sign-in service. It keeps the name and the encoded
' password that the user enters on this machine (%APPDATA%\VelnoMex\login.txt); no server is asked.
Namespace NewMem
    Public NotInheritable Class LoginHelper
        Private Sub New()
        End Sub

        Private Shared ReadOnly Property LoginFile As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "VelnoMex", "login.txt")
            End Get
        End Property

        ''' <summary>Signs in as userName: keeps the name and the MD5 of the password.</summary>
        Public Shared Sub Login(userName As String, pwd As String)
            Directory.CreateDirectory(Path.GetDirectoryName(LoginFile))
            Dim hash As String
            Using md5 As MD5 = MD5.Create()
                hash = BitConverter.ToString(md5.ComputeHash(Encoding.UTF8.GetBytes(pwd))).Replace("-", "").ToLower()
            End Using
            File.WriteAllLines(LoginFile, {userName, hash})
        End Sub

        Public Shared Sub Logout()
            If File.Exists(LoginFile) Then File.Delete(LoginFile)
        End Sub

        Public Shared Function isLocalLogin() As Boolean
            Return GetLocalUserName() <> ""
        End Function

        Public Shared Function GetLocalUserName() As String
            Return ReadLine(0)
        End Function

        Public Shared Function GetLocalEnpwd() As String
            Return ReadLine(1)
        End Function

        Private Shared Function ReadLine(i As Integer) As String
            If Not File.Exists(LoginFile) Then Return ""
            Dim lines = File.ReadAllLines(LoginFile)
            Return If(lines.Length > i, lines(i), "")
        End Function
    End Class
End Namespace
