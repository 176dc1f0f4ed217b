Namespace StringResources
Partial Friend Class LocalizedStrings

    ''' <summary>
    ''' Every property here follows the same pattern. FNxH38eafDP turns the number into the resource
    ''' key, then the text is fetched for the culture held in resourceCulture. Both steps run on each
    ''' read, so reading a property inside a loop repeats the key lookup every time. Keep a local
    ''' copy when the same text is needed often.
    ''' </summary>
    Friend Shared ReadOnly Property TtKomX6yZLg() As String
        Get
            ' The number is the only link between a property and its text. The gaps between
            ' neighbouring numbers are uneven: 150248 to 150288 is 40, 150288 to 150344 is 56, and
            ' 150400 to 150430 is 30. So a number cannot be worked out from a property's place in
            ' the list. Copy it exactly when adding, moving or splitting properties.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150248), resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Only the number decides the text. Renaming this property changes what callers must write but
    ''' not what they get, while editing the number changes the text under the same name.
    ''' </summary>
    Friend Shared ReadOnly Property I8FomDPy70d() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150288), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property wTaomwKnHxT() As String
        Get
            ' 150344 is followed by 150400, another step of 56. Steps of 56 appear twice here and
            ' once more from 151182 to 151238, the widest between neighbouring run keys. The code
            ' gives no meaning to how wide a step is.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150344), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property X6Yom3OIqeb() As String
        Get
            ' No two properties in this file share a number, so each one reads its own key.
            ' Reusing a number from here for a new property would break that one-to-one pairing.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150400), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property x5Gom59g1hI() As String
        Get
            ' 150430 and 150460 both sit 30 above their predecessor. Equal steps in a row happen
            ' several times in the run and follow no rule.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150430), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MQWom9VyVtK() As String
        Get
            ' Each key is a plain literal written in its own getter and never computed from
            ' another property. So each line can be checked on its own against the key it should
            ' carry.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150460), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property k3Nomy5WsSD() As String
        Get
            ' 42 above 150460. After this the run moves in small steps for a while: 150514, 150526
            ' and 150536 are 12, 12 and 10 above their predecessors.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150502), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property VLiomRCL87J() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150514), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property V6momxxkBuQ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150526), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property VySomZHrAu9() As String
        Get
            ' Every property passes the same resourceCulture, so changing it changes the text each
            ' of them returns on its next read.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150536), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Dqvomqny9o9() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150550), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property v0ZomF3OhCb() As String
        Get
            ' The ten lower keys all lie below 89157 and the run starts at 150248, so the two
            ' groups share no numbers.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150566), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ediomQJy05W() As String
        Get
            ' A pattern breaks down here. After steps of 14 and 16 from 150536, a step of 18 would
            ' give 150584, but the key is 150586, 20 above 150566.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150586), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property nlbomOdmKFF() As String
        Get
            ' 12 above 150586. This is the first place after 150536 where the step shrinks rather
            ' than grows.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150598), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property wSfomkFm5UI() As String
        Get
            ' 30 above 150598, followed by steps of 44 and 40 to 150672 and 150712. Only the
            ' literals themselves can be relied on.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150628), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property twComWt4Td4() As String
        Get
            ' 44 above 150628, the widest step between 150400 and 151048.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150672), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property QWIomKRmTXy() As String
        Get
            ' 40 above 150672, the same step as the one from 150248 to 150288 at the head of the
            ' run.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150712), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cqEomET7qGN() As String
        Get
            ' 24 above 150712. The steps then shrink to 20, 12, 12 and 8, reaching 150788.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150736), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property O6nomB2XSMs() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150756), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property o29om7XS0Nw() As String
        Get
            ' Each getter builds the key and fetches the text in one expression with no error
            ' handling. An exception thrown by either call is not caught here and reaches whoever
            ' reads the property.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150768), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property oxcomfRkxUY() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150780), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property yPmomGWhWcu() As String
        Get
            ' 8 above 150780, the smallest step so far. Later only 151096 to 151102, at 6, is
            ' smaller.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150788), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property VITomnZwbWy() As String
        Get
            ' The properties are Friend Shared ReadOnly. Code in the same assembly reads them
            ' without an instance, and none of it can assign them.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150806), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RVFommlVN8C() As String
        Get
            ' This key lies far below the 150248 to 151536 run used by the surrounding properties.
            ' Nine other properties also sit outside the run: 81114, 84844, 84900, 85024, 86060,
            ' 87390, 87398, 88120 and 89156. Renumbering or reordering the run must leave all ten
            ' unchanged.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(81076), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property npWom8OoL4Y() As String
        Get
            ' The run resumes here at 150818, which is 12 above 150806 two properties earlier. The
            ' lower key in between does not shift the run.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150818), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lVMomzUF8UL() As String
        Get
            ' From 150818 to 150886 the steps are 12, 14, 12, 12 and 18, then there is a jump of
            ' 36 to 150922.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150830), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property eghoe4KRwoZ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150844), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property JK0oeUwIbwh() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150856), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HwqoeNdw0op() As String
        Get
            ' If hVDo0JJt1rp.GetString yields Nothing for a key, the property returns Nothing as
            ' it stands. No getter here substitutes a default.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150868), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property OueoeaeZ6jB() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150886), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property mywoeH2HOxA() As String
        Get
            ' 36 above 150886, the largest step between 150806 and 151048.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150922), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property w5eoeXjDhox() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150934), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DQQoeD8CAmW() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150946), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LoeoewlX9jj() As String
        Get
            ' Outside the rising run, like 81076 above. Keep it as written rather than aligning it
            ' with 150946 and 150958 on either side.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(81114), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Qfooe32ZafL() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150958), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vKNoe50oDgi() As String
        Get
            ' From 150922 the run takes four steps of 12 to reach 150970. The lower key 81114 sits
            ' between 150946 and 150958 without breaking them.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150970), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property pQUoe9UEIe1() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(150986), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property erFoeyE0LIM() As String
        Get
            ' The steps from 150970 to 151048 are 16, 16, 18, 14 and 14.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151002), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TQxoeRWVtvV() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151020), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property YCXoexWdWxp() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151034), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property e4RoeZjnO0Y() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151048), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property jF9oeqy7eXw() As String
        Get
            ' 48 above 151048. Only the three steps of 56 and the 50 from 151416 to 151466 are
            ' wider.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151096), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property oNloeFoJdmj() As String
        Get
            ' Outside the rising run. Its neighbours 151096 and 151102 are only 6 apart, so
            ' nothing about the run depends on this slot.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(84844), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property dUeoeQBvvLQ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151102), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property x4moeOY4o7r() As String
        Get
            ' 151116, 151124 and 151132 are each 8 apart, with the 84900 property placed between
            ' the first two.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151116), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property WJNoeknaH2s() As String
        Get
            ' Outside the rising run. It is 56 above 84844 a few properties earlier, but that
            ' spacing is not a rule to extend.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(84900), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property YL5oeWXI2lB() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151124), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property jNToeKaM956() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151132), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property JTwoeEPkXUi() As String
        Get
            ' Outside the rising run. Keep it as written.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(85024), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BgKoeB1lSAh() As String
        Get
            ' 20 above 151132 across the 85024 property, then 30 to 151182.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151152), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property kvAoe7HuEif() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151182), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IR8oefyRFBg() As String
        Get
            ' 56 above 151182, the third step of that size in the run. Steps of 14 and 14 then
            ' lead to 151266.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151238), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property jqEoeGCkv3E() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151252), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property XSpoenKkvrO() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151266), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property fDyoemysLvg() As String
        Get
            ' Outside the rising run. The run continues from 151266 above to 151290 below.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(86060), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property t76oe82uwI3() As String
        Get
            ' 24 above 151266. 151316 and 151328 follow at steps of 26 and 12.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151290), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vcNoezlaHoN() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151316), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property KcLo84AwB75() As String
        Get
            ' 12 above 151316. The next run key, 151340, is again 12 higher even though the 87390
            ' property stands between them.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151328), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property dlco8Upkl8H() As String
        Get
            ' Outside the rising run. 87390 here and 87398 further down are only 8 apart, yet they
            ' belong to two separate properties. Do not merge or swap them.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(87390), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property gRpo8NdPtMH() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151340), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rtoo8aG3e37() As String
        Get
            ' 18 above 151340, and 151368 follows at 10. The 87390 and 87398 properties sit just
            ' before and after these three run keys.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151358), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property x8Ao8HehIIp() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151368), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property U5Yo8XGbar7() As String
        Get
            ' Second of the two close keys (87390 and 87398). Each property must keep its own
            ' number.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(87398), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ovdo8DaRhpc() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151380), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Ugno8wjKDkD() As String
        Get
            ' From 151368 to 151416 the run climbs in four steps of 12 across 87398. The next key
            ' then jumps 50 to 151466, so a steady step here predicts nothing.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151392), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property H8mo83V67W3() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151404), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vFSo85QvWDj() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151416), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Ao9o894c7eU() As String
        Get
            ' 50 above 151416. The steps then run 12, 20 and 26 up to 151524.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151466), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property pI9o8y4o09Y() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151478), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DvRo8Ry8M5r() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151498), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property VrTo8xdpFix() As String
        Get
            ' 26 above 151498, the same step as from 151290 to 151316. The last run key, 151536,
            ' comes only after the two lower keys that follow.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151524), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property aNBo8ZieYAS() As String
        Get
            ' This property and the next both use keys below the run, 88120 and 89156. The run
            ' skips from 151524 above to 151536 after them.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(88120), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property PTfo8qqOT7B() As String
        Get
            ' The ten lower keys rise in file order, with 81076 first and 89156 last, just as the
            ' run keys do. The largest step between two of them is 3730, from 81114 to 84844.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(89156), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FU3o8F5swpR() As String
        Get
            ' This is the highest number in the run, 12 above 151524. Appending after it does not
            ' imply a next number; take the key exactly as supplied for the new text.
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151536), resourceCulture)
        End Get
    End Property

End Class
End Namespace
