' The hidden-string lookups that this part's code calls: Lang.GetString(n) and its named entries,
' StringProtection.StringTable.GetString(n), the obfuscator's i6ANhArumRAtObpBwn.fFuPdULTPO(n) and
' VelnoMex.Res.I18n. Their string tables are not part of the source, so every lookup yields "".

Friend Module HiddenStringTables
    ''' <summary>
    ''' Holds one inner dictionary per table name used below, such as "Lang", "FL", "StringTable" or
    ''' "I18n"; inner keys are always strings.
    ''' </summary>
    Private ReadOnly _tables As New Dictionary(Of String, Dictionary(Of String, String))

    ''' <summary>
    ''' Numeric ids become their decimal text through CStr, so GetString(25166) looks up "25166". A
    ''' missing table or key gives an empty string, and AndAlso skips the inner lookup when the
    ''' table is absent.
    ''' </summary>
    Friend Function Lookup(table As String, key As Object) As String
        Dim t As Dictionary(Of String, String) = Nothing
        Dim v As String = Nothing
        If _tables.TryGetValue(table, t) AndAlso t.TryGetValue(CStr(key), v) Then Return v
        Return ""
    End Function

    ''' <summary>
    ''' 按编号拼出的隐藏文本：每组编号一段
    ''' </summary>
    Friend Function FL(ParamArray parts As Integer()()) As String
        ' Appends entries in argument order: FL({3, 1}, {2}) joins the entries for "3", "1" and
        ' "2". An id with no entry adds nothing.
        Dim s As String = ""
        For Each part In parts
            For Each id In part
                s &= Lookup("FL", id)
            Next
        Next
        Return s
    End Function
End Module

''' <summary>
''' The sErr, sMsg and sLan values are read once, when Lang's shared members are initialized, and
''' are kept after that. GetString reads the table again on every call.
''' </summary>
Public NotInheritable Class Lang
    Public Shared Function GetString(id As Integer) As String
        Return Lookup("Lang", id)
    End Function
    Public Shared ReadOnly Property sErr25166 As String = GetString(25166)
    Public Shared ReadOnly Property sErr25182 As String = GetString(25182)
    Public Shared ReadOnly Property sErr25196 As String = GetString(25196)
    Public Shared ReadOnly Property sErr25234 As String = GetString(25234)
    Public Shared ReadOnly Property sErr25270 As String = GetString(25270)
    Public Shared ReadOnly Property sErr25294 As String = GetString(25294)
    Public Shared ReadOnly Property sErr25322 As String = GetString(25322)
    Public Shared ReadOnly Property sErr25352 As String = GetString(25352)
    Public Shared ReadOnly Property sMsgSystem10908 As String = GetString(10908)
    Public Shared ReadOnly Property sLan_zh_cn As String = Lookup("Lang", "sLan_zh_cn")
    Public Shared ReadOnly Property sLan_en As String = Lookup("Lang", "sLan_en")
End Class

Namespace Global.StringProtection
    Public NotInheritable Class StringTable
        Public Shared Function GetString(id As Integer) As String
            ' Named in full because this class sits in a Global namespace outside the module's
            ' own.
            Return VelnoMex.Component.HiddenStringTables.Lookup("StringTable", id)
        End Function
    End Class
End Namespace

Namespace Global.Mf3MtZm5eOsMLATkrJ
    Friend NotInheritable Class i6ANhArumRAtObpBwn
        Friend Shared Function fFuPdULTPO(id As Integer) As String
            Return VelnoMex.Component.HiddenStringTables.Lookup("fFuPdULTPO", id)
        End Function

        ''' <summary>
        ''' 名称的字节转换表：不在源码中，结果为空
        ''' </summary>
        Friend Shared Function Ks5PIGj9iA(data As Byte()) As Byte()
            ' The input bytes become a Base64 key, so {1, 2, 3} gives "AQID", and the entry comes
            ' back as UTF-8 bytes. A miss returns an empty array, and Nothing makes
            ' Convert.ToBase64String throw.
            Return System.Text.Encoding.UTF8.GetBytes(VelnoMex.Component.HiddenStringTables.Lookup("Ks5PIGj9iA", Convert.ToBase64String(data)))
        End Function
    End Class
End Namespace

Namespace Global.VelnoMex.Res
    Public NotInheritable Class I18n
        Public Shared Function GetTranslation(key As String) As String
            Return VelnoMex.Component.HiddenStringTables.Lookup("I18n", key)
        End Function

        ''' <summary>
        ''' 把文本中的 {name} 换成 value
        ''' </summary>
        Public Shared Function Fmts(text As String, name As String, value As Object) As String
            ' Null text is treated as empty, and every "{name}" is replaced: Fmts("共{n}项", "n", 3)
            ' gives "共3项".
            Return If(text, "").Replace("{" & name & "}", CStr(value))
        End Function
    End Class
End Namespace
