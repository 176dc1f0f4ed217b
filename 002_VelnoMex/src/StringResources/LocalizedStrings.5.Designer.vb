Namespace StringResources

    Partial Friend Class LocalizedStrings

        Friend Shared ReadOnly Property M6co8QuS1FZ() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(90102), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JyCo8OGpA1i() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151544), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property uxHo8kp7B31() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151556), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NXto8WImooU() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151572), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property atqo8KNNmm7() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151580), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property fVBo8EAXVo6() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(90492), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property pRuo8BEYxx3() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151588), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property X9Lo87GytOR() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151622), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Siho8fyFKR2() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151650), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property wLHo8GcNlRZ() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151660), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property J8ko8nCO0GW() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151688), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FSGo8mxiBm7() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(91916), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TQjo88ZlecI() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151696), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TLdo8zaE0W4() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151706), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property qY5ou4yBmBj() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151720), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RaBouUSjiLb() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151728), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MyAouNeXNmK() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151756), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aipoua93T7Z() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151768), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mnOouHGiprX() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151780), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property aPaouXnB1f4() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151792), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KxvouDGWeis() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(92504), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property dgHouwAHsTe() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151812), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WZGou32TgOD() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151828), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Spyou5yiX2h() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151840), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Epgou9WfTBb() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151852), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property K1iouyp8JSe() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151910), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property aKvouRFiy5M() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151942), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property gwCoux5xaJe() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(151970), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ShRouZAr7QL() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152002), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property aRvouqMvPA3() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152028), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property K7FouFI7krm() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(97642), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property aCKouQDf9TV() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152054), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RkLouOdkcU6() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152080), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property F36oukt9mPy() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152098), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JTgouWnllkE() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152120), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ipVouKYKEWN() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152170), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NYdouEXxH94() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152198), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Wx9ouBO2da4() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152228), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ddWou73oCx8() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152260), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property rABoufhAMgA() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152274), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ynJouGcOlon() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152292), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property oTPouny1Ecq() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152312), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HL8oumliGKw() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152334), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property M0mou8HKH90() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152360), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property v0vouzP1Vbu() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152382), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property wtPoz4KWdDo() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152404), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XIXozUGf5q3() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152426), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property nnLozNwgHOi() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152456), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WWQozaCWLHI() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152478), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WVjozHapryy() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152502), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mTkozX1baQu() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152544), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property rlcozDLsiIx() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152592), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property E8Eozw3s3DB() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152644), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XgIoz3LHDFc() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152662), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property wS4oz5vf2hr() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152682), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property O5voz9dR2b0() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152700), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property kyVozy1NdWG() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152716), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NMYozRcnBdu() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152730), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NCAozxeLSCE() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152748), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property c3xozZD8886() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152768), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property dWKozqGb9Bp() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152812), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property lfaozFHEeFE() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152830), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QmXozQ1ql66() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152846), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property jAZozOXP1Uc() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152862), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XKqozkk5Gnq() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152874), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ibYozWv9wvr() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152904), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DmoozKFdnc7() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152918), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property empozEtRQld() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152932), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BqHozB7EPif() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152950), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property h60oz7ENc0O() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152970), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property gSwozfi74tK() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(152990), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property YvVozGFaRPd() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153044), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mBNoznfJUq5() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153228), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QoWozm4u8vc() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153246), resourceCulture)
            End Get
        End Property
    End Class
End Namespace
