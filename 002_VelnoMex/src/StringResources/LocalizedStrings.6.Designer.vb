Namespace StringResources
    Partial Friend Class LocalizedStrings

        Friend Shared Function FormulaNotInGroup() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153266), resourceCulture)
        End Function

        Friend Shared Function GoBack() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153298), resourceCulture)
        End Function

        Friend Shared Function ViewCell() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153396), resourceCulture)
        End Function

        Friend Shared Function HApi3Key() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153434), resourceCulture)
        End Function

        Friend Shared Function HApi6Token() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153454), resourceCulture)
        End Function

        Friend Shared Function NIAccountFlags() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153476), resourceCulture)
        End Function

        Friend Shared Function NISignOffName() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153504), resourceCulture)
        End Function

        Friend Shared Function NIEncryPwd() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153520), resourceCulture)
        End Function

        Friend Shared Function NIFromVersion() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153534), resourceCulture)
        End Function

        Friend Shared Function NISignValue() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153550), resourceCulture)
        End Function

        Friend Shared Function NISignName() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153566), resourceCulture)
        End Function

        Friend Shared Function NISnapNode() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153582), resourceCulture)
        End Function

        Friend Shared Function NISys() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153598), resourceCulture)
        End Function

        Friend Shared Function NIError() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153616), resourceCulture)
        End Function

        Friend Shared Function NIReturn() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153670), resourceCulture)
        End Function

        Friend Shared Function NISuccess() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153698), resourceCulture)
        End Function

        Friend Shared Function NIChange() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153716), resourceCulture)
        End Function

        Friend Shared Function NDIGUID() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153740), resourceCulture)
        End Function

        Friend Shared Function NUZMask() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153766), resourceCulture)
        End Function

        Friend Shared Function NUZPsw() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153784), resourceCulture)
        End Function

        Friend Shared Function NUD() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153800), resourceCulture)
        End Function

        Friend Shared Function NUShare() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153820), resourceCulture)
        End Function

        Friend Shared Function NULic() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153848), resourceCulture)
        End Function

        Friend Shared Function NUShape() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153870), resourceCulture)
        End Function

        Friend Shared Function NUAssetLight() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153908), resourceCulture)
        End Function

        Friend Shared Function NUNoteL() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153936), resourceCulture)
        End Function

        Friend Shared Function NUAShape() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153950), resourceCulture)
        End Function

        Friend Shared Function NUData() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153970), resourceCulture)
        End Function

        Friend Shared Function NUShort() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(153992), resourceCulture)
        End Function

        Friend Shared Function NUCTConfig() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154010), resourceCulture)
        End Function

        Friend Shared Function NUXCTF() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154034), resourceCulture)
        End Function

        Friend Shared Function NUMapRel() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154058), resourceCulture)
        End Function

        Friend Shared Function NUZRisk() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154088), resourceCulture)
        End Function

        Friend Shared Function NUZOFF() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154108), resourceCulture)
        End Function

        Friend Shared Function NUCopyShare() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154130), resourceCulture)
        End Function

        Friend Shared Function NUCopyShareLoad() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154148), resourceCulture)
        End Function

        Friend Shared Function NUMaskFolder() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154168), resourceCulture)
        End Function

        Friend Shared Function NUBHE() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154228), resourceCulture)
        End Function

        Friend Shared Function NUAFMail() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154252), resourceCulture)
        End Function

        Friend Shared Function NUPWBD() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154276), resourceCulture)
        End Function

        Friend Shared Function NUError() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154322), resourceCulture)
        End Function

        Friend Shared Function NUOPName() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154346), resourceCulture)
        End Function

        Friend Shared Function NUZUP() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154364), resourceCulture)
        End Function

        Friend Shared Function NUZADD() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154380), resourceCulture)
        End Function

        Friend Shared Function NUZDEL() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154396), resourceCulture)
        End Function

        Friend Shared Function NUZADDC() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154412), resourceCulture)
        End Function

        Friend Shared Function NUAssit() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154432), resourceCulture)
        End Function

        Friend Shared Function NUZICO() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154450), resourceCulture)
        End Function

        Friend Shared Function NUZSY() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154468), resourceCulture)
        End Function

        Friend Shared Function NUTimetable() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154488), resourceCulture)
        End Function

        Friend Shared Function NUZRUN() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154512), resourceCulture)
        End Function

        Friend Shared Function NUZDA() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154534), resourceCulture)
        End Function

        Friend Shared Function NUGGraph() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154562), resourceCulture)
        End Function

        Friend Shared Function NUQiNiu() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154588), resourceCulture)
        End Function

        Friend Shared Function NUImproveAIReportPlan() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154612), resourceCulture)
        End Function

        Friend Shared Function NUPicture() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154640), resourceCulture)
        End Function

        Friend Shared Function NUPicText() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154670), resourceCulture)
        End Function

        Friend Shared Function NULawTrace() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154694), resourceCulture)
        End Function

        Friend Shared Function NUResearch() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154724), resourceCulture)
        End Function

        Friend Shared Function NUTableSwap() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154746), resourceCulture)
        End Function

        Friend Shared Function NU3KTranslate() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154768), resourceCulture)
        End Function

        Friend Shared Function NUNoteRedmine() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154796), resourceCulture)
        End Function

        Friend Shared Function NUDocComp() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154814), resourceCulture)
        End Function

        Friend Shared Function NUAudit() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154838), resourceCulture)
        End Function

        Friend Shared Function NUExpCell() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154890), resourceCulture)
        End Function

        Friend Shared Function NUWordFind() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154928), resourceCulture)
        End Function

        Friend Shared Function NUProcess() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154946), resourceCulture)
        End Function

        Friend Shared Function NUNoteRecord() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154964), resourceCulture)
        End Function

        Friend Shared Function NURedtext() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(154992), resourceCulture)
        End Function

        Friend Shared Function NUParaTrans() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155010), resourceCulture)
        End Function

        Friend Shared Function NUPFDT() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155028), resourceCulture)
        End Function

        Friend Shared Function NUGFT() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155066), resourceCulture)
        End Function

        Friend Shared Function NUInvSyn() As String
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155136), resourceCulture)
        End Function

    End Class
End Namespace
