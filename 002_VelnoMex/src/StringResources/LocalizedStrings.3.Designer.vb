Namespace StringResources

    Partial Friend Class LocalizedStrings

        Friend Shared ReadOnly Property zQAoEAPBMf6() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141072), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property adsoEshBAlm() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141088), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XJNoEYiWD0S() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141126), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property aoeoETO6Doq() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141144), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HjboEiTHH11() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141158), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BjqoEdtTPIQ() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141172), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ViFoEpDMErb() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141186), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LumoEhyL9YF() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141204), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WASoEb8YaS9() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141222), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property qTwoEr1TFXp() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141240), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property hssoE0wb5AV() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141254), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WGpoEVU7JFc() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141262), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property jAdoEPfJel6() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141268), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property d7joEIHXhvx() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141276), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DIOoEMBwP3w() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141290), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KHroEvB2Iot() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141322), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MAcoE1g1CrY() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141394), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tTWoEtIv1Ri() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141458), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property pdyoE63BPSX() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141472), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VTMoECWGqqw() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141488), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property hhXoEeIbEus() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141540), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property YTYoEu7dgnr() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141590), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property dsXoMcJ8Fuk() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141620), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property pH9oMoYPWGx() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141636), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property aIRoMLcUB63() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141650), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property u8moMjZAePl() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141666), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property nvsoMlDlK1P() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141694), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XLPoMgqC0BD() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141708), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property g8UoMSB5x8X() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141734), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TlCoMJgf6L3() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141762), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property dFsoM2JbwWK() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141792), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DLdoMAhcSor() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141804), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ichoMsgtpXS() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141822), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QEooMYPodUZ() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141834), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KycoMTD0PLR() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141848), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JtZoMi0vHxL() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141862), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property xeEoMdtgUwP() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141878), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TUvoMp77sfo() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141910), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property flJoMhh638f() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141926), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UMPoMbjYwja() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141944), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property G0coMrPOFWc() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141978), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tr7oM0pF6up() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142006), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property o71oMVoAd7p() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142038), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property k5voMPsPldf() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142066), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property kbCoMIXroFb() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142096), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RH3oMMEXxn8() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142128), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property aUDoMvKYQkS() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142166), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property C7CoM1CmNSO() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142200), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property B61oMtW4toH() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142266), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property jjDoM6hwFrA() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142304), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HQ1oMCkb2Dr() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142344), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property shjoMeaWlYy() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142384), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property e7foMucdGs7() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142426), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property aTUoBcnP8r2() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142452), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Qc2oBoHkZWm() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142476), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property pRJoBLK0MIu() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142496), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DwNoBjVWx7A() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142514), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property YwroBlRvE4N() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142524), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property pAkoBgJPcpX() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142534), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property wOJoBSBruTw() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142546), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property w6ZoBJXx3t5() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(32944), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property oGAoB2LkjkS() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142560), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CX8oBA7NNik() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(33256), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property xVFoBsutCfZ() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142568), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QxMoBYIbENS() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142576), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iLcoBTFwXQQ() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142586), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property jFooBiKmebc() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142596), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property g4XoBdmtMyC() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142652), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AgCoBpHqvRR() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142658), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property kU8oBhObukL() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142666), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XrtoBb6LRGK() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142808), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cu9oBr4eZkU() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142816), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PTHoB0wBXAE() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142822), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QTxoBVHsBgD() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142850), resourceCulture)
            End Get
        End Property
    End Class
End Namespace
