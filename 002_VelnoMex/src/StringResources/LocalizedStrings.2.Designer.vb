Namespace StringResources

    Partial Friend Class LocalizedStrings

        Friend Shared ReadOnly Property Text139562() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139562), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139572() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139572), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text24898() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(24898), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139596() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139596), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139628() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139628), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139642() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139642), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139650() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139650), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139658() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139658), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139668() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139668), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139680() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139680), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139692() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139692), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139704() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139704), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139712() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139712), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139734() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139734), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text26604() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(26604), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text26636() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(26636), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139742() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139742), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139750() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139750), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139758() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139758), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139766() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139766), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139774() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139774), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139798() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139798), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139916() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139916), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139928() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139928), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property 删除() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(27150), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139940() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139940), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139960() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139960), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139986() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139986), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140012() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140012), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140040() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140040), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140058() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140058), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140070() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140070), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140084() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140084), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140100() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140100), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140120() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140120), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140134() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140134), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140148() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140148), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140162() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140162), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140174() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140174), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140190() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140190), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140202() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140202), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140220() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140220), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140238() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140238), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140260() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140260), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140310() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140310), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140322() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140322), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140362() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140362), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140402() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140402), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140454() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140454), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140462() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140462), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140490() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140490), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text28228() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(28228), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140498() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140498), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text28466() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(28466), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140522() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140522), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140546() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140546), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140572() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140572), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140612() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140612), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140640() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140640), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text28484() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(28484), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140678() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140678), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140702() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140702), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140722() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140722), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140810() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140810), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140846() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140846), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140884() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140884), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140896() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140896), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140912() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140912), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property 升序() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(29364), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text29400() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(29400), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140924() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140924), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140950() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140950), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140978() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140978), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text141016() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141016), resourceCulture)
            End Get
        End Property
    End Class
End Namespace
