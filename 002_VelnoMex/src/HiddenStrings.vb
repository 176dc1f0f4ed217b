' Hidden-string lookups that 002's code calls. The tables these read are not in the repo and are not
' to be made: each lookup finds nothing and yields an empty string.
Imports System.Collections.Generic

Namespace nOISMmvmrKMpuXtXEDh
    ''' <summary>
    ''' Maps integer ids to strings through one private table; a caller passes an id and gets text
    ''' back, with a missing id giving an empty string instead of an exception.
    ''' </summary>
    Public Module l1baPxvVuraQsopaNGn
        ''' <summary>
        ''' ReadOnly keeps the reference from being replaced, and being Private, only this module's
        ''' code can add entries.
        ''' </summary>
        Private ReadOnly Table As New Dictionary(Of Integer, String)
        ''' <summary>
        ''' TryGetValue does a single lookup; an id that is not a key, for example any id while the
        ''' table has no entries, returns an empty string rather than throwing KeyNotFoundException.
        ''' </summary>
        Public Function FNxH38eafDP(id As Integer) As String
            Dim s As String = Nothing
            Return If(Table.TryGetValue(id, s), s, "")
        End Function
    End Module
End Namespace

Namespace ResourceStrings
    ''' <summary>
    ''' Same id-to-text lookup with its own table: the same id in two of these classes refers to
    ''' separate entries.
    ''' </summary>
    Friend NotInheritable Class StringTable
        Private Shared ReadOnly Table As New Dictionary(Of Integer, String)
        ''' <summary>
        ''' A miss and an entry whose text is empty both come back as an empty string, so a caller
        ''' cannot tell the two apart.
        ''' </summary>
        Friend Shared Function DecodeString(id As Integer) As String
            Dim s As String = Nothing
            Return If(Table.TryGetValue(id, s), s, "")
        End Function
    End Class
End Namespace

Namespace StringProtection
    ''' <summary>
    ''' Decode follows the same pattern: a private table keyed by id and an empty string for any id
    ''' it lacks.
    ''' </summary>
    Friend NotInheritable Class StringDecoder
        Private Shared ReadOnly Table As New Dictionary(Of Integer, String)
        Friend Shared Function Decode(id As Integer) As String
            Dim s As String = Nothing
            Return If(Table.TryGetValue(id, s), s, "")
        End Function
    End Class
End Namespace

Namespace LocalizedText
    ''' <summary>
    ''' Shares the class name StringTable with ResourceStrings; code that imports both namespaces
    ''' has to qualify the name or it will not compile.
    ''' </summary>
    Friend NotInheritable Class StringTable
        Private Shared ReadOnly Table As New Dictionary(Of Integer, String)
        Friend Shared Function GetString(id As Integer) As String
            Dim s As String = Nothing
            Return If(Table.TryGetValue(id, s), s, "")
        End Function
    End Class
End Namespace

Namespace LookupNames
    ''' <summary>
    ''' GetText reads a table separate from the other four id tables, so ids are not shared between
    ''' them.
    ''' </summary>
    Friend NotInheritable Class MemberNameTable
        Private Shared ReadOnly Table As New Dictionary(Of Integer, String)
        Friend Shared Function GetText(id As Integer) As String
            Dim s As String = Nothing
            Return If(Table.TryGetValue(id, s), s, "")
        End Function
    End Class
End Namespace

Namespace Nq24gwLG8nXaoprOmf
    ''' <summary>
    ''' Keyed by string instead of integer: each accessor below passes its own name as the key to
    ''' Lookup.
    ''' </summary>
    Friend NotInheritable Class CH7Xjc1qjUGAhTTkXY
        Private Shared ReadOnly Table As New Dictionary(Of String, String)
        ''' <summary>
        ''' Lookup is private and only called with string literals, so the key is never Nothing,
        ''' which the Dictionary would reject with ArgumentNullException.
        ''' </summary>
        Private Shared Function Lookup(key As String) As String
            Dim s As String = Nothing
            Return If(Table.TryGetValue(key, s), s, "")
        End Function
        ''' <summary>
        ''' The literal must match the function's name: renaming one without the other still
        ''' compiles, but the lookup then misses and returns an empty string.
        ''' </summary>
        Friend Shared Function A15TB28G4Q() As String
            Return Lookup("A15TB28G4Q")
        End Function
        Friend Shared Function Ci05kaSPf2() As String
            Return Lookup("Ci05kaSPf2")
        End Function
        Friend Shared Function ElYGjbnRai() As String
            Return Lookup("ElYGjbnRai")
        End Function
        Friend Shared Function F7L4CaKlAwy() As String
            Return Lookup("F7L4CaKlAwy")
        End Function
        Friend Shared Function GRyZ1Iw4qx() As String
            Return Lookup("GRyZ1Iw4qx")
        End Function
        Friend Shared Function GkO6w5TtYR() As String
            Return Lookup("GkO6w5TtYR")
        End Function
        Friend Shared Function HpD4WkxvDf8() As String
            Return Lookup("HpD4WkxvDf8")
        End Function
        Friend Shared Function Htx4OHNJda9() As String
            Return Lookup("Htx4OHNJda9")
        End Function
        Friend Shared Function Ivp4pQ5nmTE() As String
            Return Lookup("Ivp4pQ5nmTE")
        End Function
        Friend Shared Function L7u4QEmlHnb() As String
            Return Lookup("L7u4QEmlHnb")
        End Function
        Friend Shared Function Ljw4THiweAh() As String
            Return Lookup("Ljw4THiweAh")
        End Function
        Friend Shared Function N9u41ZlrowQ() As String
            Return Lookup("N9u41ZlrowQ")
        End Function
        Friend Shared Function Qgr4i5FjdLF() As String
            Return Lookup("Qgr4i5FjdLF")
        End Function
        Friend Shared Function Qr74o9V7Lly() As String
            Return Lookup("Qr74o9V7Lly")
        End Function
        ''' <summary>
        ''' Like every accessor here, this one takes no arguments and reads the table on each call;
        ''' nothing is cached between calls.
        ''' </summary>
        Friend Shared Function So8yOfdX8m() As String
            Return Lookup("So8yOfdX8m")
        End Function
        Friend Shared Function Syw4WqVIOn4() As String
            Return Lookup("Syw4WqVIOn4")
        End Function
        Friend Shared Function TmgolZUkngd() As String
            Return Lookup("TmgolZUkngd")
        End Function
        Friend Shared Function VVALxvyjtN() As String
            Return Lookup("VVALxvyjtN")
        End Function
        Friend Shared Function Vi74UKCgAXS() As String
            Return Lookup("Vi74UKCgAXS")
        End Function
        Friend Shared Function WtpqHyxyhj() As String
            Return Lookup("WtpqHyxyhj")
        End Function
        Friend Shared Function XVbB4waSfT() As String
            Return Lookup("XVbB4waSfT")
        End Function
        Friend Shared Function YJA6YSYtHG() As String
            Return Lookup("YJA6YSYtHG")
        End Function
        Friend Shared Function ckL4ryIyLRU() As String
            Return Lookup("ckL4ryIyLRU")
        End Function
        Friend Shared Function dhGZTFSlSU() As String
            Return Lookup("dhGZTFSlSU")
        End Function
        Friend Shared Function g6n4gCgK4PP() As String
            Return Lookup("g6n4gCgK4PP")
        End Function
        Friend Shared Function gvI4QUBp6KN() As String
            Return Lookup("gvI4QUBp6KN")
        End Function
        Friend Shared Function jZsBUhLJ1F() As String
            Return Lookup("jZsBUhLJ1F")
        End Function
        Friend Shared Function kIM4WZbeSa2() As String
            Return Lookup("kIM4WZbeSa2")
        End Function
        Friend Shared Function lXTHRZqce4() As String
            Return Lookup("lXTHRZqce4")
        End Function
        Friend Shared Function lndpLMGcLf() As String
            Return Lookup("lndpLMGcLf")
        End Function
        Friend Shared Function mVV4TaEFwF6() As String
            Return Lookup("mVV4TaEFwF6")
        End Function
        Friend Shared Function o1oyqONOFA() As String
            Return Lookup("o1oyqONOFA")
        End Function
        Friend Shared Function oCo4TNwFPSR() As String
            Return Lookup("oCo4TNwFPSR")
        End Function
        Friend Shared Function okZ4FcVtRgu() As String
            Return Lookup("okZ4FcVtRgu")
        End Function
        Friend Shared Function pVe4TU2ctdL() As String
            Return Lookup("pVe4TU2ctdL")
        End Function
        Friend Shared Function q7Qxb7LSBy() As String
            Return Lookup("q7Qxb7LSBy")
        End Function
        Friend Shared Function rsd4Q4pHuQw() As String
            Return Lookup("rsd4Q4pHuQw")
        End Function
        Friend Shared Function s9RukScUVl() As String
            Return Lookup("s9RukScUVl")
        End Function
        Friend Shared Function sEBZhEyA6v() As String
            Return Lookup("sEBZhEyA6v")
        End Function
        Friend Shared Function sWy4nKQOjqq() As String
            Return Lookup("sWy4nKQOjqq")
        End Function
        Friend Shared Function t9N4WFH4duE() As String
            Return Lookup("t9N4WFH4duE")
        End Function
        Friend Shared Function vuA4PO5S2Lt() As String
            Return Lookup("vuA4PO5S2Lt")
        End Function
        Friend Shared Function zCq4m8A3OYf() As String
            Return Lookup("zCq4m8A3OYf")
        End Function
        Friend Shared Function zSdJsvuDvd() As String
            ' A new key needs a new function written the same way, with a literal that repeats the
            ' function's name.
            Return Lookup("zSdJsvuDvd")
        End Function
    End Class
End Namespace
