' Builds multipart/form-data POST requests by hand and returns the server's reply as text, or, for
' a download, writes the reply body to a local file. Each request gets a boundary made from the
' current tick count in hex. Each text field is written as CRLF, "--" boundary,
' Content-Disposition header, blank line and value, followed by an optional file part and the
' closing boundary. The HttpUploadFile overloads read the whole file into an array and write every
' piece straight to the request stream. HttpUploadFile2 instead collects its fields in a
' NameValueCollection and calls PostData, which has PostFileStream assemble the body in a
' MemoryStream and then copies it out.
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Collections.Specialized
Namespace VelnoMex.Utils
''' <summary>
''' Holds only shared functions with no shared state; every call creates its own request and cookie
''' container.
''' </summary>
Public Class HttpUploadFile
    ''' <summary>
    ''' Sends the file with the text fields saveFp, userName and pwd, and returns the response body
    ''' decoded as UTF-8.
    ''' </summary>
    Public Shared Function HttpUploadFile(url As String, localFp As String, saveFp As String, userName As String, pwd As String) As String
        Dim request = TryCast(System.Net.HttpWebRequest.Create(url), HttpWebRequest)
        Dim cookie As New CookieContainer
        request.CookieContainer = cookie
        request.AllowAutoRedirect = True
        request.Method = "POST"
        ' ToString("x") gives lowercase hex, so a tick count of 4095 would yield the boundary
        ' "fff".
        Dim mimeBoundary As String = DateTime.Now.Ticks.ToString("x")
        request.ContentType = "multipart/form-data; boundary=" & mimeBoundary
        ' The leading CRLF closes the previous part, because the field template below ends right
        ' after the value with no line break.
        Dim mimeSplit As Byte() = System.Text.Encoding.UTF8.GetBytes(vbCrLf & "--" & mimeBoundary & vbCrLf)
        Dim mimeEndBoundary As Byte() = System.Text.Encoding.UTF8.GetBytes(vbCrLf & "--" & mimeBoundary & "--" & vbCrLf)

        ' Parts built from this template must be written before mimeSplit, since each relies on
        ' the following CRLF to end its value.
        Dim strfmt As String = vbCrLf & "--" & mimeBoundary & vbCrLf & "Content-Disposition: form-data; name=""{0}""" & vbCrLf & vbCrLf & "{1}"
        Dim serverBfp As Byte() = System.Text.Encoding.UTF8.GetBytes(String.Format(strfmt, "saveFp", saveFp))
        Dim uname As Byte() = System.Text.Encoding.UTF8.GetBytes(String.Format(strfmt, "userName", userName))
        Dim pwd_ = System.Text.Encoding.UTF8.GetBytes(String.Format(strfmt, "pwd", pwd))
        ' LastIndexOf returns -1 when there is no backslash, so pos + 1 is 0 and the whole string
        ' is kept; "C:\data\a.pdb" gives pos 7 and fileName "a.pdb".
        Dim pos As Integer = localFp.LastIndexOf("\")
        Dim fileName = localFp.Substring(pos + 1)
        Dim strml As New StringBuilder(String.Format("Content-Disposition: form-data; name=""file1""; filename=""{0}""" & vbCrLf & "Content-Type: application/x-pdb" & vbCrLf & vbCrLf, fileName))
        Dim streamHead As Byte() = System.Text.Encoding.UTF8.GetBytes(strml.ToString)
        Dim fileStream As New FileStream(localFp, FileMode.Open, FileAccess.Read)
        ' The array is sized to the file length, so an empty file gives a zero-length array, and a
        ' length above Integer.MaxValue makes CInt throw OverflowException.
        Dim arry(CInt(fileStream.Length) - 1) As Byte
        fileStream.Read(arry, 0, arry.Length)
        fileStream.Close()
        ' Content type and method must already be set here; the writes that follow must keep this
        ' order: fields, split, file header, file bytes, end boundary.
        Dim requestStream As IO.Stream = request.GetRequestStream
        Call requestStream.Write(serverBfp, 0, serverBfp.Length)
        Call requestStream.Write(uname, 0, uname.Length)
        Call requestStream.Write(pwd_, 0, pwd_.Length)
        Call requestStream.Write(mimeSplit, 0, mimeSplit.Length)
        Call requestStream.Write(streamHead, 0, streamHead.Length)
        Call requestStream.Write(arry, 0, arry.Length)
        Call requestStream.Write(mimeEndBoundary, 0, mimeEndBoundary.Length)
        Call requestStream.Close()
        ' The request stream must be closed before GetResponse, which raises WebException for
        ' error status codes.
        Dim response As HttpWebResponse = TryCast(request.GetResponse, HttpWebResponse)
        Dim responseStr As IO.Stream = response.GetResponseStream
        Dim sr As StreamReader = New StreamReader(responseStr, System.Text.Encoding.UTF8)
        Return sr.ReadToEnd
    End Function
    ''' <summary>
    ''' Sends only the file part; the first bytes are mimeSplit, so the body opens with a CRLF
    ''' before the first boundary.
    ''' </summary>
    Public Shared Function HttpUploadFile(url As String, path As String) As String
        '时间戳做分隔符
        Dim request = TryCast(System.Net.HttpWebRequest.Create(url), HttpWebRequest)
        Dim cookie As New CookieContainer
        request.CookieContainer = cookie
        request.AllowAutoRedirect = True
        request.Method = "POST"
        Dim mimeBoundary As String = DateTime.Now.Ticks.ToString("x")
        request.ContentType = "multipart/form-data; boundary=" & mimeBoundary
        Dim mimeSplit As Byte() = System.Text.Encoding.UTF8.GetBytes(vbCrLf & "--" & mimeBoundary & vbCrLf)
        Dim mimeEndBoundary As Byte() = System.Text.Encoding.UTF8.GetBytes(vbCrLf & "--" & mimeBoundary & "--" & vbCrLf)
        Dim pos As Integer = path.LastIndexOf("\")
        Dim fileName = path.Substring(pos + 1)
        Dim strml As New StringBuilder(String.Format("Content-Disposition: form-data; name=""file1""; filename=""{0}""" & vbCrLf & "Content-Type: application/x-pdb" & vbCrLf & vbCrLf, fileName))
        Dim streamHead As Byte() = System.Text.Encoding.UTF8.GetBytes(strml.ToString)
        Dim fileStream As New FileStream(path, FileMode.Open, FileAccess.Read)
        Dim arry(CInt(fileStream.Length) - 1) As Byte
        fileStream.Read(arry, 0, arry.Length)
        fileStream.Close()

        Dim requestStream As IO.Stream = request.GetRequestStream
        Call requestStream.Write(mimeSplit, 0, mimeSplit.Length)
        Call requestStream.Write(streamHead, 0, streamHead.Length)
        Call requestStream.Write(arry, 0, arry.Length)
        Call requestStream.Write(mimeEndBoundary, 0, mimeEndBoundary.Length)
        Call requestStream.Close()
        Dim response As HttpWebResponse = TryCast(request.GetResponse, HttpWebResponse)
        Dim responseStr As IO.Stream = response.GetResponseStream
        Dim sr As StreamReader = New StreamReader(responseStr, System.Text.Encoding.UTF8) '防止乱码
        Return sr.ReadToEnd
    End Function
    ''' <summary>
    ''' Sends the same three fields as the first overload, but through PostData, whose file part is
    ''' named "file" and carries the full path as its filename.
    ''' </summary>
    Public Shared Function HttpUploadFile2(url As String, localFp As String, saveFp As String, userName As String, pwd As String) As String
        Dim item As New NameValueCollection
        item("saveFp") = saveFp
        item("userName") = userName
        item("pwd") = pwd

        Return PostData(url, localFp, item)
    End Function
    ''' <summary>
    ''' Builds the whole body in memory before opening the request stream, then copies it over in 1
    ''' KB chunks and returns the response text.
    ''' </summary>
    Private Shared Function PostData(URL As String, filePath As String, parameters As NameValueCollection) As String
        Dim boundaryStr As String = "------------------------" + DateTime.Now.Ticks.ToString("x")
        Dim request As WebRequest = WebRequest.Create(URL)
        Dim cookie As New CookieContainer
        Dim requestStream As IO.Stream
        Dim responseStream As IO.Stream
        Dim response As WebResponse
        Dim responseReader As StreamReader
        Dim responseHtml As String

        request.Method = "POST"
        request.ContentType = "multipart/form-data; boundary=" + boundaryStr

        requestStream = PostFileStream(filePath, parameters, boundaryStr)
        responseStream = request.GetRequestStream
        ' PostFileStream leaves the MemoryStream positioned at its end; without this rewind the
        ' first Read returns 0 and the body is sent empty.
        requestStream.Position = 0
        Dim temp As Byte() = New Byte(1023) {}
        Dim i As Integer = 0
        i = requestStream.Read(temp, 0, temp.Length)
        ' Copies until Read returns 0; a 2500-byte body moves as 1024, 1024 and 452 bytes.
        Do While i <> 0
            responseStream.Write(temp, 0, i)
            i = requestStream.Read(temp, 0, temp.Length)
        Loop
        requestStream.Close()
        responseStream.Close()
        response = request.GetResponse
        ' With no encoding given, StreamReader reads UTF-8 unless a byte order mark says
        ' otherwise.
        responseReader = New StreamReader(response.GetResponseStream)
        responseHtml = responseReader.ReadToEnd
        Return responseHtml
    End Function
    ''' <summary>
    ''' Writes one text part for each key in enumeration order, then the file header, the file
    ''' content and the closing boundary. An empty collection makes the file part come first.
    ''' </summary>
    Private Shared Function PostFileStream(path As String, parameters As NameValueCollection, boundaryStr As String) As IO.Stream
        Dim memStream As New MemoryStream
        Dim formItem As String = vbCrLf & "--" & boundaryStr & vbCrLf & "Content-Disposition: form-data; name=""{0}""" & vbCrLf & vbCrLf & "{1}"
        Dim formItemBytes As Byte()
        Dim fileInfo As FileInfo
        Dim header As String
        Dim headerBytes As Byte()
        Dim fileStream As FileStream
        Dim buffer As Byte()
        Dim bytesRead As Integer
        Dim endBoundaryBytes As Byte()

        For Each key As String In parameters.Keys
            ' For a key holding several values, the indexer returns them joined by commas as one
            ' value.
            formItemBytes = System.Text.Encoding.UTF8.GetBytes(String.Format(formItem, key, parameters(key)))
            memStream.Write(formItemBytes, 0, formItemBytes.Length)
        Next

        fileInfo = New FileInfo(path)
        header = vbCrLf & "--" & boundaryStr & vbCrLf & "Content-Disposition: form-data; name=""{0}""; filename=""{1}""" & vbCrLf + "Content-Type: application/octet-stream; charset=utf-8" & vbCrLf + vbCrLf
        ' Uses FileInfo.FullName, so the server receives the full local path rather than the bare
        ' name.
        headerBytes = System.Text.Encoding.UTF8.GetBytes(String.Format(header, "file", fileInfo.FullName))
        memStream.Write(headerBytes, 0, headerBytes.Length)

        fileStream = fileInfo.OpenRead()
        buffer = New Byte(1023) {}
        bytesRead = 0
        bytesRead = fileStream.Read(buffer, 0, buffer.Length)
        ' Streams the file in 1 KB pieces, so only the MemoryStream holds the whole content.
        Do While bytesRead <> 0
            memStream.Write(buffer, 0, bytesRead)
            bytesRead = fileStream.Read(buffer, 0, buffer.Length)
        Loop
        fileStream.Close()

        endBoundaryBytes = System.Text.Encoding.UTF8.GetBytes(vbCrLf & "--" & boundaryStr & "--" & vbCrLf)

        memStream.Write(endBoundaryBytes, 0, endBoundaryBytes.Length)
        Return memStream
    End Function
    ''' <summary>
    ''' Posts serverFp under the field name "saveFp" together with userName and pwd, and writes the
    ''' response body to localFp.
    ''' </summary>
    Public Shared Function HttpDownloadFile(url As String, serverFp As String, localFp As String, userName As String, pwd As String) As String
        Dim request = TryCast(System.Net.HttpWebRequest.Create(url), HttpWebRequest)
        Dim cookie As New CookieContainer
        request.CookieContainer = cookie
        request.AllowAutoRedirect = True
        request.Method = "POST"
        request.Accept = "*/*"
        Dim mimeBoundary As String = DateTime.Now.Ticks.ToString("x")
        request.ContentType = "multipart/form-data; boundary=" & mimeBoundary
        Dim mimeSplit As Byte() = System.Text.Encoding.UTF8.GetBytes(vbCrLf & "--" & mimeBoundary & vbCrLf)
        Dim mimeEndBoundary As Byte() = System.Text.Encoding.UTF8.GetBytes(vbCrLf & "--" & mimeBoundary & "--" & vbCrLf)
        Dim strfmt As String = vbCrLf & "--" & mimeBoundary & vbCrLf & "Content-Disposition: form-data; name=""{0}""" & vbCrLf & vbCrLf & "{1}"
        Dim serverBfp As Byte() = System.Text.Encoding.UTF8.GetBytes(String.Format(strfmt, "saveFp", serverFp))
        Dim uname As Byte() = System.Text.Encoding.UTF8.GetBytes(String.Format(strfmt, "userName", userName))
        Dim pwd_ = System.Text.Encoding.UTF8.GetBytes(String.Format(strfmt, "pwd", pwd))
        Dim requestStream As IO.Stream = request.GetRequestStream
        Call requestStream.Write(serverBfp, 0, serverBfp.Length)
        Call requestStream.Write(uname, 0, uname.Length)
        Call requestStream.Write(pwd_, 0, pwd_.Length)
        ' No file part is sent, so the end boundary follows the last field directly.
        Call requestStream.Write(mimeEndBoundary, 0, mimeEndBoundary.Length)

        Call requestStream.Close()
        Dim response As HttpWebResponse = TryCast(request.GetResponse, HttpWebResponse)
        ' The Using blocks close both streams even if a read or write throws.
        Using responseStr As IO.Stream = response.GetResponseStream
            ' File.Create overwrites any existing file at localFp.
            Using fs As FileStream = File.Create(localFp)
                Dim buffer(1023) As Byte
                Dim bytesRead As Integer = -1
                bytesRead = responseStr.Read(buffer, 0, buffer.Length)

                While (bytesRead > 0)
                    fs.Write(buffer, 0, bytesRead)
                    bytesRead = responseStr.Read(buffer, 0, buffer.Length)
                End While
            End Using
        End Using

        ' Always returns an empty string; the downloaded content exists only in the file written
        ' above.
        Return ""
    End Function
End Class
End Namespace
