Namespace StringResources
Partial Friend Class LocalizedStrings

    Private Shared fTqUgjQolIA As Global.System.Globalization.CultureInfo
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
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138220), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property ImjoVrxvEsr() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138240), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property xddoV0L6srm() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138260), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property PuAoVVyLmm8() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(6834), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property r9AoVPCRNlP() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138280), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property FoooVI0F8Va() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138292), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property BDioVMK9aYP() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138358), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property wtnoVvWoHFB() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138368), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property PLkoV1V3NBY() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138386), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property T6IoVtUQq1U() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138398), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property T3ToV6mJbo7() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138416), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property loWoVC1qfCq() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138456), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property XOAoVeLh7hW() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138474), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property haeoVuhJnAi() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138486), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property vbIoWcNp4k4() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138512), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property CFQoWolSgJH() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(17226), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property oucoWLBdFaQ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138522), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property Qv1oWjJxZRI() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138552), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property jofoWl96Sjj() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(17878), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property GZToWghu4pK() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138582), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property TJnoWS6RWCg() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138596), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property aRQoWJVLTdA() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138614), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property dLHoW237NM6() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(18160), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property UcJoWAy8j3b() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(18936), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property kYgoWsKebTR() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138628), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property R7QoWYJbsqq() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138662), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property MYMoWToFG8B() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138670), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property NL1oWiHICSM() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138680), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property w86oWdVrti2() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138688), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property SRNoWp0cBLF() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138696), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property LEWoWhWGu8A() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138708), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property I3SoWbDc69I() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138718), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property Ir6oWrmuCbG() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138750), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property IJgoW0krFfQ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138776), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property DqjoWV82Efh() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138802), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property nRmoWPv0IPF() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138842), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property cnuoWIyq51H() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138874), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property q5qoWMZ4SVf() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138892), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property p6eoWvRaBgE() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138934), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property BBioW1yddEO() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138972), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property ltOoWtPhLR9() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(138992), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property WUnoW6hvFFe() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139012), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property vvZoWCVkXbj() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139058), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property iB8oWetMIZI() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139068), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property HncoWuQBUNV() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(21002), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property rykoPco1mDN() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139090), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property VmBoPot4MPw() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139098), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property aCaoPLBLWZ6() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139108), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property e3PoPjXo4Ss() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139124), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property MDboPl5ocnR() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139140), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property aC3oPgPHygB() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139174), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property M1qoPSObr5R() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139184), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property i6HoPJdXl2b() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139196), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property qe1oP2f0KSO() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139210), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property Ma2oPA2ukM6() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139224), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property YjWoPsui6YO() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139252), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property pHIoPYpCJVC() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139284), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property zHaoPToeBSN() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139312), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property VOBoPia4RNo() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139344), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property YEioPdaKFLR() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139372), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property ha0oPpQyEGq() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139404), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property ibZoPhqc7b6() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139416), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property TgUoPbUpNDx() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139444), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property S1BoProUHce() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139450), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property GUioP0AobKq() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139460), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property lwjoPVjLoTW() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139472), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property vguoPPDstFQ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139486), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property FdPoPIkwPlj() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139498), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property C2ToPMDPZtB() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139510), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property VckoPvXPZr8() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139518), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property tVVoP1oiv0S() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(21588), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property CeboPt5V0Un() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139532), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property vx2oP6Rutii() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139546), fTqUgjQolIA)
        End Get
    End Property

    Friend Shared ReadOnly Property m7yoPC8c225() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(21700), fTqUgjQolIA)
        End Get
    End Property

End Class
End Namespace
