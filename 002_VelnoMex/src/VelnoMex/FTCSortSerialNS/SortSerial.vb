' Keeps named lists of strings in a UTF-8 text file in the user's application data folder, one
' line per list. FTCSortSerialItem turns a name and its items into a line that starts with a
' marker and joins the fields with a separator, and parses such a line back. FTCSortSerialConfiger
' overwrites the file with one line per item, and on read rebuilds the list, keeping only lines
' that parse.
Option Compare Text

Namespace VelnoMex.FTCSortSerialNS
Public Class FTCSortSerialItem
    Public Name As String
    Public Lst As List(Of String) = New List(Of String)()

    Public Function GenToOneLineString() As String
        On Error Resume Next

        Dim s As String = AppCst.FTC_SORTSERIAL_LINE_MARK0 & Name

        Dim sCont As String = ""
        For Each item In Lst
            If sCont = "" Then
                sCont = item
            Else
                sCont += AppCst.FTC_SORTSERIAL_ITEM_SEPERATE & item
            End If
        Next


        ' With an empty Lst the line ends in a bare separator.
        Return s & AppCst.FTC_SORTSERIAL_ITEM_SEPERATE & sCont

    End Function

    Public Function PharseOneLineString(txt As String) As Boolean
        On Error Resume Next

        Name = ""
        Lst.Clear()

        ' The separator is used as a regex pattern, so any metacharacters in it act as regex
        ' syntax.
        Dim ar As String() = System.Text.RegularExpressions.Regex.Split(txt, AppCst.FTC_SORTSERIAL_ITEM_SEPERATE)

        ' A valid line needs the name field plus at least one item field.
        If ar.Length < 2 Then Return False

        If ar(0).IndexOf(AppCst.FTC_SORTSERIAL_LINE_MARK0) = 0 Then
            ' Replace strips every occurrence of the marker from the name field, not only the
            ' leading one.
            Name = ar(0).Replace(AppCst.FTC_SORTSERIAL_LINE_MARK0, "")
        Else
            Return False
        End If


        For i As Integer = 1 To ar.Length - 1
            Dim item As String = ar(i)

            ' Duplicate items are dropped, and the first occurrence keeps its order.
            If Lst.Contains(item) Then
            Else
                Lst.Add(item)
            End If
        Next

        If Lst.Count > 0 Then Return True
        Return False
    End Function
End Class

Public Class FTCSortSerialConfiger
    Private Shared Function GetUserDropboxDir() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    End Function

    Private Shared Function GetConFileFullName() As String
        On Error Resume Next

        Dim dr As String = System.IO.Path.Combine(GetUserDropboxDir(), AppCst.P_BaseDirName)

        If System.IO.Directory.Exists(dr) Then
        Else
            System.IO.Directory.CreateDirectory(dr)
        End If

        Return System.IO.Path.Combine(dr, AppCst.FTC_SORTSERIAL_FILENAME)
    End Function

    Public Shared Sub SaveConfig(lst As List(Of FTCSortSerialItem))
        ' Unlike the other methods, IO errors here reach the caller.
        On Error GoTo 0


        Dim cnf As String = GetConFileFullName()

        Using sw As New System.IO.StreamWriter(cnf, False, System.Text.Encoding.UTF8)

            For Each item In lst
                sw.WriteLine(item.GenToOneLineString())
            Next

        End Using
    End Sub
    Public Shared Sub ReadConfig(ByRef lst As List(Of FTCSortSerialItem))
        On Error Resume Next

        Dim cnf As String = GetConFileFullName()
        Dim txt As String = ""

        Using sw As New System.IO.StreamReader(cnf, System.Text.Encoding.UTF8)

            txt = sw.ReadToEnd()

        End Using

        ' An error while reading leaves txt empty, so the list ends up cleared.
        lst.Clear()
        If txt.Length > 0 Then
            ' Splitting on CR and LF separately leaves empty entries between CRLF pairs, which the
            ' blank check skips.
            Dim split As String() = txt.Split(Environment.NewLine.ToCharArray())

            For Each l In split
                If l.Trim() = "" Then Continue For
                Dim ss As New FTCSortSerialItem
                If ss.PharseOneLineString(l.Trim()) Then
                    lst.Add(ss)
                End If
            Next
        End If

    End Sub

End Class
End Namespace
