Namespace StringResources
Partial Friend Class LocalizedStrings

    Friend Shared ReadOnly Property wkfo67gP0dx() As String
        Get
            Return hVDo0JJt1rp.GetString("wkfo67gP0dx", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property a44o6fOjKDB() As String
        Get
            Return hVDo0JJt1rp.GetString("a44o6fOjKDB", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property vvLo6GatVus() As String
        Get
            Return hVDo0JJt1rp.GetString("vvLo6GatVus", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property cUko6n7rUPl() As String
        Get
            Return hVDo0JJt1rp.GetString("cUko6n7rUPl", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property Advo6mjL3Th() As String
        Get
            Return hVDo0JJt1rp.GetString("Advo6mjL3Th", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property mBdo68abGmT() As String
        Get
            Return hVDo0JJt1rp.GetString("mBdo68abGmT", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property Xxko6zu7gfm() As String
        Get
            Return hVDo0JJt1rp.GetString("Xxko6zu7gfm", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property TN1on49TW1s() As String
        Get
            Return hVDo0JJt1rp.GetString("TN1on49TW1s", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property nHBonUTHUIZ() As String
        Get
            Return hVDo0JJt1rp.GetString("nHBonUTHUIZ", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property y1conNpayaH() As String
        Get
            Return hVDo0JJt1rp.GetString("y1conNpayaH", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property ajGonaDN4xk() As String
        Get
            Return hVDo0JJt1rp.GetString("ajGonaDN4xk", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property ygconHiJ5fa() As String
        Get
            Return hVDo0JJt1rp.GetString("ygconHiJ5fa", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property WYMonXGwjP9() As String
        Get
            Return hVDo0JJt1rp.GetString("WYMonXGwjP9", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property JkJonD6IfUI() As String
        Get
            Return hVDo0JJt1rp.GetString("JkJonD6IfUI", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property C6xonwuf9Jg() As String
        Get
            Return hVDo0JJt1rp.GetString("C6xonwuf9Jg", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property x2con3bEubS() As String
        Get
            Return hVDo0JJt1rp.GetString("x2con3bEubS", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property MiGon5ACsSc() As String
        Get
            Return hVDo0JJt1rp.GetString("MiGon5ACsSc", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property iq0on9kHX4K() As String
        Get
            Return hVDo0JJt1rp.GetString("iq0on9kHX4K", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property iZMonyiMmAd() As String
        Get
            Return hVDo0JJt1rp.GetString("iZMonyiMmAd", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property lo5onRaW4uH() As String
        Get
            Return hVDo0JJt1rp.GetString("lo5onRaW4uH", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property DQLonxyiGvg() As String
        Get
            Return hVDo0JJt1rp.GetString("DQLonxyiGvg", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property cYTonZFHG3b() As String
        Get
            Return hVDo0JJt1rp.GetString("cYTonZFHG3b", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property e4fonqTL4VT() As String
        Get
            Return hVDo0JJt1rp.GetString("e4fonqTL4VT", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property gL0onFdx0sW() As String
        Get
            Return hVDo0JJt1rp.GetString("gL0onFdx0sW", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property vhwonQ44nO3() As String
        Get
            Return hVDo0JJt1rp.GetString("vhwonQ44nO3", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property DC1onO82mSB() As String
        Get
            Return hVDo0JJt1rp.GetString("DC1onO82mSB", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property KKRonkHZxbk() As String
        Get
            Return hVDo0JJt1rp.GetString("KKRonkHZxbk", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property UDsonW8ohO6() As String
        Get
            Return hVDo0JJt1rp.GetString("UDsonW8ohO6", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property pFNonK5n6Q4() As String
        Get
            Return hVDo0JJt1rp.GetString("pFNonK5n6Q4", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property FjqonEaDfIl() As String
        Get
            Return hVDo0JJt1rp.GetString("FjqonEaDfIl", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property sUnonBgENi9() As String
        Get
            Return hVDo0JJt1rp.GetString("sUnonBgENi9", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property L4uon7V6hI7() As String
        Get
            Return hVDo0JJt1rp.GetString("L4uon7V6hI7", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property iQ3onfS4fFL() As String
        Get
            Return hVDo0JJt1rp.GetString("iQ3onfS4fFL", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property jjUonGrLTBG() As String
        Get
            Return hVDo0JJt1rp.GetString("jjUonGrLTBG", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property YBOonnA18WF() As String
        Get
            Return hVDo0JJt1rp.GetString("YBOonnA18WF", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property sDoonmAQRC7() As String
        Get
            Return hVDo0JJt1rp.GetString("sDoonmAQRC7", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property jOLon8xnL58() As String
        Get
            Return hVDo0JJt1rp.GetString("jOLon8xnL58", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property adaonzHhn07() As String
        Get
            Return hVDo0JJt1rp.GetString("adaonzHhn07", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property aIBoC4DhS5d() As String
        Get
            Return hVDo0JJt1rp.GetString("aIBoC4DhS5d", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property FdNoCUCXJYo() As String
        Get
            Return hVDo0JJt1rp.GetString("FdNoCUCXJYo", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property IvjoCNAIfah() As String
        Get
            Return hVDo0JJt1rp.GetString("IvjoCNAIfah", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property GPWoCaTA8xw() As String
        Get
            Return hVDo0JJt1rp.GetString("GPWoCaTA8xw", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property U6goCHPE9JY() As String
        Get
            Return hVDo0JJt1rp.GetString("U6goCHPE9JY", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property pGBoCXRhlne() As String
        Get
            Return hVDo0JJt1rp.GetString("pGBoCXRhlne", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property KKxoCDbQ7U0() As String
        Get
            Return hVDo0JJt1rp.GetString("KKxoCDbQ7U0", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property YaxoCw39KOV() As String
        Get
            Return hVDo0JJt1rp.GetString("YaxoCw39KOV", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property C6CoC3pVphh() As String
        Get
            Return hVDo0JJt1rp.GetString("C6CoC3pVphh", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property fFFoC5FIoPU() As String
        Get
            Return hVDo0JJt1rp.GetString("fFFoC5FIoPU", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property r2MoC9E0yHb() As String
        Get
            Return hVDo0JJt1rp.GetString("r2MoC9E0yHb", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property SZxoCy4f7Vc() As String
        Get
            Return hVDo0JJt1rp.GetString("SZxoCy4f7Vc", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property s01oCRCrY6A() As String
        Get
            Return hVDo0JJt1rp.GetString("s01oCRCrY6A", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property qcBoCxjybYa() As String
        Get
            Return hVDo0JJt1rp.GetString("qcBoCxjybYa", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property VjhoCZtGffN() As String
        Get
            Return hVDo0JJt1rp.GetString("VjhoCZtGffN", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property vjpoCqAVdDd() As String
        Get
            Return hVDo0JJt1rp.GetString("vjpoCqAVdDd", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property WSPoCFxK8KK() As String
        Get
            Return hVDo0JJt1rp.GetString("WSPoCFxK8KK", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property CcBoCQ1Ibv6() As String
        Get
            Return hVDo0JJt1rp.GetString("CcBoCQ1Ibv6", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property sOboCOHgYdS() As String
        Get
            Return hVDo0JJt1rp.GetString("sOboCOHgYdS", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property GyYoCkXEdPA() As String
        Get
            Return hVDo0JJt1rp.GetString("GyYoCkXEdPA", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property o8boCW0EdfH() As String
        Get
            Return hVDo0JJt1rp.GetString("o8boCW0EdfH", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property EVfoCKrAB9U() As String
        Get
            Return hVDo0JJt1rp.GetString("EVfoCKrAB9U", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property m60oCEgCO5j() As String
        Get
            Return hVDo0JJt1rp.GetString("m60oCEgCO5j", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property MAfoCBHXGZr() As String
        Get
            Return hVDo0JJt1rp.GetString("MAfoCBHXGZr", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property cSMoC7PHqin() As String
        Get
            Return hVDo0JJt1rp.GetString("cSMoC7PHqin", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property cFkoCfLMCoG() As String
        Get
            Return hVDo0JJt1rp.GetString("cFkoCfLMCoG", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property GlqoCGC4TLL() As String
        Get
            Return hVDo0JJt1rp.GetString("GlqoCGC4TLL", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property jjvoCnE1rEI() As String
        Get
            Return hVDo0JJt1rp.GetString("jjvoCnE1rEI", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property JKaoCmAYLGD() As String
        Get
            Return hVDo0JJt1rp.GetString("JKaoCmAYLGD", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property OY8oC8iWbFa() As String
        Get
            Return hVDo0JJt1rp.GetString("OY8oC8iWbFa", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property TPAoCzOil0F() As String
        Get
            Return hVDo0JJt1rp.GetString("TPAoCzOil0F", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property ciKom4ffsGA() As String
        Get
            Return hVDo0JJt1rp.GetString("ciKom4ffsGA", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property nUmomUWySAj() As String
        Get
            Return hVDo0JJt1rp.GetString("nUmomUWySAj", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property dRUomNLllun() As String
        Get
            Return hVDo0JJt1rp.GetString("dRUomNLllun", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property kjOomag8IMl() As String
        Get
            Return hVDo0JJt1rp.GetString("kjOomag8IMl", fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property T8QomHCdcBW() As String
        Get
            Return hVDo0JJt1rp.GetString("T8QomHCdcBW", fTqUgjQolIA)
        End Get
    End Property

End Class
End Namespace
