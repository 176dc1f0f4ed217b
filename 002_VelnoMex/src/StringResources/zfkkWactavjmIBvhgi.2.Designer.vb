Namespace StringResources

    Partial Friend Class LocalizedStrings

        Friend Shared ReadOnly Property Text139562() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139562), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139572() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139572), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text24898() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(24898), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139596() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139596), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139628() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139628), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139642() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139642), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139650() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139650), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139658() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139658), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139668() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139668), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139680() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139680), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139692() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139692), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139704() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139704), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139712() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139712), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139734() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139734), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text26604() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(26604), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text26636() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(26636), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139742() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139742), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139750() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139750), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139758() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139758), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139766() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139766), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139774() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139774), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139798() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139798), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139916() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139916), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139928() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139928), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property 删除() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(27150), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139940() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139940), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139960() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139960), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text139986() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(139986), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140012() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140012), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140040() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140040), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140058() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140058), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140070() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140070), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140084() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140084), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140100() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140100), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140120() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140120), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140134() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140134), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140148() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140148), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140162() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140162), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140174() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140174), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140190() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140190), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140202() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140202), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140220() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140220), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140238() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140238), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140260() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140260), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140310() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140310), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140322() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140322), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140362() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140362), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140402() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140402), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140454() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140454), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140462() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140462), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140490() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140490), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text28228() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(28228), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140498() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140498), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text28466() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(28466), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140522() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140522), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140546() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140546), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140572() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140572), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140612() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140612), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140640() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140640), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text28484() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(28484), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140678() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140678), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140702() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140702), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140722() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140722), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140810() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140810), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140846() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140846), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140884() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140884), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140896() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140896), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140912() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140912), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property 升序() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(29364), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text29400() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(29400), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140924() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140924), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140950() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140950), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text140978() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(140978), fTqUgjQolIA)
            End Get
        End Property

        Friend Shared ReadOnly Property Text141016() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(141016), fTqUgjQolIA)
            End Get
        End Property
    End Class
End Namespace
