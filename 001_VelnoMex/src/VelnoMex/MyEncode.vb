Namespace VelnoMex
Public Class MyEncode

    Private _key As String
    ''' <summary>
    ''' Base64 of the key's ASCII bytes. It follows the three-character header in every encoded
    ''' string and is compared by Decode.
    ''' </summary>
    Private _keyFlag As String
    Private _rnd As Random = Nothing

    ''' <summary>
    ''' Output is a random letter, the last digit of the total output length, the first Base64
    ''' character, _keyFlag, then the Base64 of the text's UTF-16 bytes. For "A" with a
    ''' four-character _keyFlag, the payload is "QQA=" and the length is 4+4+3=11, so the digit is
    ''' "1". Nothing or empty input gives False and an empty rlt.
    ''' </summary>
    Public Function Encode(ByVal txt As String, ByRef rlt As String) As Boolean
        On Error GoTo errLine
        If txt Is Nothing Then
            rlt = ""
            Return False
        End If
        If txt.Length = 0 Then
            rlt = ""
            Return False
        End If
        rlt = txt
        Dim tempResult As String
        Dim rndStr1, lenFlag, rndStr2 As String
        Dim tempData() As Byte = System.Text.ASCIIEncoding.Unicode.GetBytes(txt) '得到要加密的文本的数据
        tempResult = System.Convert.ToBase64String(tempData) '将字节数据转换为64位字符串表示
        '取得加密后文本的长度
        Dim len As Long = tempResult.Length + _keyFlag.Length + 3 '得到加密后文本的长度
        ' Next(65, 90) excludes 90, so the letter is A through Y. It only pads the header and
        ' Decode never checks it.
        rndStr1 = Convert.ToChar(_rnd.Next(65, 90))
        lenFlag = Convert.ToString(len Mod 10)
        If tempResult.Length > 0 Then
            rndStr2 = tempResult.Substring(0, 1)
        Else
            rndStr2 = Convert.ToChar(_rnd.Next(65, 90))
        End If
        rlt = rndStr1 & lenFlag & rndStr2 & _keyFlag & tempResult
        Return True
errLine:
        Return False
    End Function

    ''' <summary>
    ''' 解密文本
    ''' </summary>
    ''' <param name="txt">要解密的文本</param>
    ''' <param name="rlt">解密后的文本，如果解密失败则原样返回</param>
    ''' <returns>是否解密成功</returns>
    Public Function Decode(ByVal txt As String, ByRef rlt As String) As Boolean
        On Error GoTo errLine
        Dim RndFlag, LenFlag, Data As String
        If txt Is Nothing Then
            rlt = ""
            Return False
        End If
        If txt.Length = 0 Then
            rlt = ""
            Return False
        End If
        rlt = txt
        Dim tempTotal As Long = 3 + _keyFlag.Length '加密文本的前面固定有3个字符
        Dim tempData() As Byte
        Dim tempKey As String
        Dim len As Long = txt.Length '取得要解密文本的长度
        If len < tempTotal Then '如果要解密的文本长度小于加密文本的前缀时
            Return False '解密失败
        End If
        ' The header digit must equal the real length mod 10, and the third character must repeat
        ' the first payload character. A mismatch in either check, or in the key flag, rejects the
        ' text.
        LenFlag = txt.Substring(1, 1) '取得第2位的长度标识
        RndFlag = txt.Substring(2, 1) '取得第3位数据
        If LenFlag <> Convert.ToString(len Mod 10) Then
            Return False '解密失败
        End If
        If len > tempTotal Then
            If RndFlag <> txt.Substring(tempTotal, 1) Then '如果第3位数据与数据的第1位不相等时
                Return False '解密失败
            End If
        End If
        tempKey = txt.Substring(3, _keyFlag.Length) '取得密钥标识
        If tempKey <> _keyFlag Then '如果密钥不等
            Return False '解密失败
        End If
        ' Invalid Base64 throws and jumps to errLine, so rlt still holds the original input.
        Data = txt.Substring(tempTotal, len - tempTotal)
        tempData = System.Convert.FromBase64String(Data)
        rlt = System.Text.ASCIIEncoding.Unicode.GetString(tempData)
        Return True
errLine:
        Return False
    End Function


    '取得密钥字符串
    Public Sub New(ByVal key As String)
        Dim arrKey() As Byte
        If key Is Nothing OrElse key.Length = 0 Then
            _key = KEY_KEY
        Else
            _key = key
        End If
        arrKey = System.Text.Encoding.ASCII.GetBytes(_key)
        _keyFlag = System.Convert.ToBase64String(arrKey).Replace(CRNL, "")
        ' Seeded from the current second, so instances created in the same second produce the same
        ' letter sequence.
        _rnd = New Random(Now.Second)
    End Sub


End Class
End Namespace
