Namespace StringResources
Partial Friend Class LocalizedStrings

    Friend Shared ReadOnly Property wkfo67gP0dx() As String
        Get
            Return hVDo0JJt1rp.GetString("wkfo67gP0dx", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property a44o6fOjKDB() As String
        Get
            Return hVDo0JJt1rp.GetString("a44o6fOjKDB", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vvLo6GatVus() As String
        Get
            Return hVDo0JJt1rp.GetString("vvLo6GatVus", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cUko6n7rUPl() As String
        Get
            Return hVDo0JJt1rp.GetString("cUko6n7rUPl", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Advo6mjL3Th() As String
        Get
            Return hVDo0JJt1rp.GetString("Advo6mjL3Th", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property mBdo68abGmT() As String
        Get
            Return hVDo0JJt1rp.GetString("mBdo68abGmT", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Xxko6zu7gfm() As String
        Get
            Return hVDo0JJt1rp.GetString("Xxko6zu7gfm", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TN1on49TW1s() As String
        Get
            Return hVDo0JJt1rp.GetString("TN1on49TW1s", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property nHBonUTHUIZ() As String
        Get
            Return hVDo0JJt1rp.GetString("nHBonUTHUIZ", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property y1conNpayaH() As String
        Get
            Return hVDo0JJt1rp.GetString("y1conNpayaH", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ajGonaDN4xk() As String
        Get
            Return hVDo0JJt1rp.GetString("ajGonaDN4xk", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ygconHiJ5fa() As String
        Get
            Return hVDo0JJt1rp.GetString("ygconHiJ5fa", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property WYMonXGwjP9() As String
        Get
            Return hVDo0JJt1rp.GetString("WYMonXGwjP9", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property JkJonD6IfUI() As String
        Get
            Return hVDo0JJt1rp.GetString("JkJonD6IfUI", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property C6xonwuf9Jg() As String
        Get
            Return hVDo0JJt1rp.GetString("C6xonwuf9Jg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property x2con3bEubS() As String
        Get
            Return hVDo0JJt1rp.GetString("x2con3bEubS", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MiGon5ACsSc() As String
        Get
            Return hVDo0JJt1rp.GetString("MiGon5ACsSc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property iq0on9kHX4K() As String
        Get
            Return hVDo0JJt1rp.GetString("iq0on9kHX4K", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property iZMonyiMmAd() As String
        Get
            Return hVDo0JJt1rp.GetString("iZMonyiMmAd", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lo5onRaW4uH() As String
        Get
            Return hVDo0JJt1rp.GetString("lo5onRaW4uH", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DQLonxyiGvg() As String
        Get
            Return hVDo0JJt1rp.GetString("DQLonxyiGvg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cYTonZFHG3b() As String
        Get
            Return hVDo0JJt1rp.GetString("cYTonZFHG3b", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property e4fonqTL4VT() As String
        Get
            Return hVDo0JJt1rp.GetString("e4fonqTL4VT", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property gL0onFdx0sW() As String
        Get
            Return hVDo0JJt1rp.GetString("gL0onFdx0sW", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vhwonQ44nO3() As String
        Get
            Return hVDo0JJt1rp.GetString("vhwonQ44nO3", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DC1onO82mSB() As String
        Get
            Return hVDo0JJt1rp.GetString("DC1onO82mSB", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property KKRonkHZxbk() As String
        Get
            Return hVDo0JJt1rp.GetString("KKRonkHZxbk", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property UDsonW8ohO6() As String
        Get
            Return hVDo0JJt1rp.GetString("UDsonW8ohO6", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property pFNonK5n6Q4() As String
        Get
            Return hVDo0JJt1rp.GetString("pFNonK5n6Q4", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FjqonEaDfIl() As String
        Get
            Return hVDo0JJt1rp.GetString("FjqonEaDfIl", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sUnonBgENi9() As String
        Get
            Return hVDo0JJt1rp.GetString("sUnonBgENi9", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property L4uon7V6hI7() As String
        Get
            Return hVDo0JJt1rp.GetString("L4uon7V6hI7", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property iQ3onfS4fFL() As String
        Get
            Return hVDo0JJt1rp.GetString("iQ3onfS4fFL", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property jjUonGrLTBG() As String
        Get
            Return hVDo0JJt1rp.GetString("jjUonGrLTBG", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property YBOonnA18WF() As String
        Get
            Return hVDo0JJt1rp.GetString("YBOonnA18WF", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sDoonmAQRC7() As String
        Get
            Return hVDo0JJt1rp.GetString("sDoonmAQRC7", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property jOLon8xnL58() As String
        Get
            Return hVDo0JJt1rp.GetString("jOLon8xnL58", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property adaonzHhn07() As String
        Get
            Return hVDo0JJt1rp.GetString("adaonzHhn07", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property aIBoC4DhS5d() As String
        Get
            Return hVDo0JJt1rp.GetString("aIBoC4DhS5d", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FdNoCUCXJYo() As String
        Get
            Return hVDo0JJt1rp.GetString("FdNoCUCXJYo", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IvjoCNAIfah() As String
        Get
            Return hVDo0JJt1rp.GetString("IvjoCNAIfah", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GPWoCaTA8xw() As String
        Get
            Return hVDo0JJt1rp.GetString("GPWoCaTA8xw", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property U6goCHPE9JY() As String
        Get
            Return hVDo0JJt1rp.GetString("U6goCHPE9JY", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property pGBoCXRhlne() As String
        Get
            Return hVDo0JJt1rp.GetString("pGBoCXRhlne", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property KKxoCDbQ7U0() As String
        Get
            Return hVDo0JJt1rp.GetString("KKxoCDbQ7U0", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property YaxoCw39KOV() As String
        Get
            Return hVDo0JJt1rp.GetString("YaxoCw39KOV", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property C6CoC3pVphh() As String
        Get
            Return hVDo0JJt1rp.GetString("C6CoC3pVphh", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property fFFoC5FIoPU() As String
        Get
            Return hVDo0JJt1rp.GetString("fFFoC5FIoPU", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property r2MoC9E0yHb() As String
        Get
            Return hVDo0JJt1rp.GetString("r2MoC9E0yHb", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SZxoCy4f7Vc() As String
        Get
            Return hVDo0JJt1rp.GetString("SZxoCy4f7Vc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property s01oCRCrY6A() As String
        Get
            Return hVDo0JJt1rp.GetString("s01oCRCrY6A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property qcBoCxjybYa() As String
        Get
            Return hVDo0JJt1rp.GetString("qcBoCxjybYa", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property VjhoCZtGffN() As String
        Get
            Return hVDo0JJt1rp.GetString("VjhoCZtGffN", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vjpoCqAVdDd() As String
        Get
            Return hVDo0JJt1rp.GetString("vjpoCqAVdDd", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property WSPoCFxK8KK() As String
        Get
            Return hVDo0JJt1rp.GetString("WSPoCFxK8KK", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property CcBoCQ1Ibv6() As String
        Get
            Return hVDo0JJt1rp.GetString("CcBoCQ1Ibv6", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sOboCOHgYdS() As String
        Get
            Return hVDo0JJt1rp.GetString("sOboCOHgYdS", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GyYoCkXEdPA() As String
        Get
            Return hVDo0JJt1rp.GetString("GyYoCkXEdPA", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property o8boCW0EdfH() As String
        Get
            Return hVDo0JJt1rp.GetString("o8boCW0EdfH", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property EVfoCKrAB9U() As String
        Get
            Return hVDo0JJt1rp.GetString("EVfoCKrAB9U", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property m60oCEgCO5j() As String
        Get
            Return hVDo0JJt1rp.GetString("m60oCEgCO5j", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MAfoCBHXGZr() As String
        Get
            Return hVDo0JJt1rp.GetString("MAfoCBHXGZr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cSMoC7PHqin() As String
        Get
            Return hVDo0JJt1rp.GetString("cSMoC7PHqin", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cFkoCfLMCoG() As String
        Get
            Return hVDo0JJt1rp.GetString("cFkoCfLMCoG", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GlqoCGC4TLL() As String
        Get
            Return hVDo0JJt1rp.GetString("GlqoCGC4TLL", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property jjvoCnE1rEI() As String
        Get
            Return hVDo0JJt1rp.GetString("jjvoCnE1rEI", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property JKaoCmAYLGD() As String
        Get
            Return hVDo0JJt1rp.GetString("JKaoCmAYLGD", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property OY8oC8iWbFa() As String
        Get
            Return hVDo0JJt1rp.GetString("OY8oC8iWbFa", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TPAoCzOil0F() As String
        Get
            Return hVDo0JJt1rp.GetString("TPAoCzOil0F", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ciKom4ffsGA() As String
        Get
            Return hVDo0JJt1rp.GetString("ciKom4ffsGA", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property nUmomUWySAj() As String
        Get
            Return hVDo0JJt1rp.GetString("nUmomUWySAj", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property dRUomNLllun() As String
        Get
            Return hVDo0JJt1rp.GetString("dRUomNLllun", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property kjOomag8IMl() As String
        Get
            Return hVDo0JJt1rp.GetString("kjOomag8IMl", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property T8QomHCdcBW() As String
        Get
            Return hVDo0JJt1rp.GetString("T8QomHCdcBW", resourceCulture)
        End Get
    End Property

End Class
End Namespace
