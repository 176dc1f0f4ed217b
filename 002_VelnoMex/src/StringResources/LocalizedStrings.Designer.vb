Namespace StringResources
Partial Friend Class LocalizedStrings

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    Private Shared resourceMan As Global.System.Resources.ResourceManager

    ' The class's resource manager, read under both names.
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            ' The table's resources are looked up under this manifest base name.
            If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("h1VaL2BZOTWe2aagci.zfkkWactavjmIBvhgi", GetType(LocalizedStrings).Assembly)
            Return resourceMan
        End Get
    End Property

    Friend Shared ReadOnly Property hVDo0JJt1rp() As Global.System.Resources.ResourceManager
        Get
            Return ResourceManager
        End Get
    End Property

    Friend Shared ReadOnly Property TFgoVbex58S() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138220), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ImjoVrxvEsr() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138240), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property xddoV0L6srm() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138260), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property PuAoVVyLmm8() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(6834), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property r9AoVPCRNlP() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138280), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FoooVI0F8Va() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138292), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BDioVMK9aYP() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138358), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property wtnoVvWoHFB() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138368), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property PLkoV1V3NBY() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138386), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property T6IoVtUQq1U() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138398), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property T3ToV6mJbo7() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138416), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property loWoVC1qfCq() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138456), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property XOAoVeLh7hW() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138474), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property haeoVuhJnAi() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138486), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vbIoWcNp4k4() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138512), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property CFQoWolSgJH() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(17226), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property oucoWLBdFaQ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138522), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Qv1oWjJxZRI() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138552), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property jofoWl96Sjj() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(17878), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GZToWghu4pK() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138582), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TJnoWS6RWCg() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138596), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property aRQoWJVLTdA() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138614), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property dLHoW237NM6() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(18160), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property UcJoWAy8j3b() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(18936), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property kYgoWsKebTR() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138628), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R7QoWYJbsqq() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138662), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MYMoWToFG8B() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138670), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property NL1oWiHICSM() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138680), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property w86oWdVrti2() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138688), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SRNoWp0cBLF() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138696), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LEWoWhWGu8A() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138708), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property I3SoWbDc69I() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138718), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Ir6oWrmuCbG() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138750), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IJgoW0krFfQ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138776), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DqjoWV82Efh() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138802), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property nRmoWPv0IPF() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138842), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cnuoWIyq51H() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138874), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property q5qoWMZ4SVf() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138892), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property p6eoWvRaBgE() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138934), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BBioW1yddEO() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138972), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ltOoWtPhLR9() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138992), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property WUnoW6hvFFe() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139012), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vvZoWCVkXbj() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139058), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property iB8oWetMIZI() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139068), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HncoWuQBUNV() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(21002), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rykoPco1mDN() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139090), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property VmBoPot4MPw() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139098), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property aCaoPLBLWZ6() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139108), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property e3PoPjXo4Ss() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139124), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MDboPl5ocnR() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139140), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property aC3oPgPHygB() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139174), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M1qoPSObr5R() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139184), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property i6HoPJdXl2b() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139196), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property qe1oP2f0KSO() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139210), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Ma2oPA2ukM6() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139224), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property YjWoPsui6YO() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139252), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property pHIoPYpCJVC() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139284), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property zHaoPToeBSN() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139312), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property VOBoPia4RNo() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139344), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property YEioPdaKFLR() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139372), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ha0oPpQyEGq() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139404), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ibZoPhqc7b6() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139416), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TgUoPbUpNDx() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139444), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property S1BoProUHce() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139450), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GUioP0AobKq() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139460), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lwjoPVjLoTW() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139472), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vguoPPDstFQ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139486), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FdPoPIkwPlj() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139498), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property C2ToPMDPZtB() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139510), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property VckoPvXPZr8() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139518), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property tVVoP1oiv0S() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(21588), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property CeboPt5V0Un() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139532), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vx2oP6Rutii() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139546), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property m7yoPC8c225() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(21700), resourceCulture)
        End Get
    End Property

End Class
End Namespace
