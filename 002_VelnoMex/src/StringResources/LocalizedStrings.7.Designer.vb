Namespace StringResources
Partial Friend Class LocalizedStrings

    Friend Shared ReadOnly Property hP2UaUv5FJt() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159558), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property pttUaNYqeBx() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159610), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ryEUaaKhsh6() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159632), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property d8nUaH2Hryh() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159658), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property guXUaXA4BqO() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159678), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property qXlUaDiThSw() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159696), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HPRUawbJnEK() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159714), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property WRFUa3ZnPS2() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159732), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property xHgUa5iKx8X() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159748), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TmFUa9TdYxH() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159768), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MiEUayHVfHK() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159788), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property miMUaRyBAub() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159810), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property a7uUaxCNcce() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159832), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SboUaZCiaii() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159852), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IJ0UaqT4B0T() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159874), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property rZMUaF6iv2H() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159892), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ejGUaQF2rUH() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(101188), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IFlUaOwc2kN() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159912), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RYmUakRSN0R() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(101714), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property PA7UaWgaeOu() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159938), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property oYKUaKH5XNw() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159960), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property dY8UaEZW1O5() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(159978), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BSFUaB5cig8() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160032), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property VTnUa7mReTE() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160080), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property JW1UafRt2SH() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160102), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property dy5UaGyNmeW() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160128), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property mQQUan1c0Lo() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160172), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property s3TUamRQ23l() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160194), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property akeUa87nEpO() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160216), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BlZUazNu0fR() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160228), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property PhFUl4y9O2g() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160236), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property JK1UlUVFuN2() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160248), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property cQLUlN4fyjU() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160276), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ArhUlaMSXcc() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160288), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property iCGUlHrf8tH() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160300), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property UNEUlXV9r2r() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160312), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property tx5UlDaSJRg() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160326), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property pxRUlwFJsCm() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160358), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sucUl3lS6k2() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(104892), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property My5Ul55eTV5() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160386), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property dpyUl9MMO86() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160440), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property WvGUlyU9oNb() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160458), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HddUlRLuXiR() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160494), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property H0pUlxrv55y() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160504), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property afLUlZyUipK() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160514), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property okOUlqoQBgA() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160524), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property lv4UlFO7eZc() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160534), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FP7UlQZyPI4() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160568), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property NBOUlO4h0TJ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160586), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property uJ2UlkuymRt() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160602), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property eU7UlW35dvv() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160618), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property i14UlKDAmSs() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160638), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property VdxUlEqlFXV() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160658), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property iEjUlBTS3gA() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160698), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property vnkUl7T86OG() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160718), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Q9bUlf47s9g() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160740), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DQ4UlGxy8hY() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160754), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property UITUlnZY5tl() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160770), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property s7uUlmQQCHw() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160786), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IyBUl8eyvGQ() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160802), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Dd5UlzHoroB() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160822), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property O6wUH49UB1W() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160844), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property yFxUHUBd33y() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160854), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BRoUHNVhJIM() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160866), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property WMvUHaBjZUK() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160892), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property tG1UHH45Mvi() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160900), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DopUHXltGnx() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(107950), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 选择单元格() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160916), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property wWrUHJ1pf7g() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160930), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DEGUH2MiDAA() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(160986), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property eupUHABU35N() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(161000), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TVfUHs6jf8b() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(161042), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property I2VUHYaRY0L() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(161078), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property OP5UHTRG6K7() As String
        Get
            Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(161086), resourceCulture)
        End Get
    End Property
End Class
End Namespace
