' Gives code in the same assembly a set of named, read-only texts, each fetched from
' hVDo0JJt1rp.GetString at the moment its property is read. Control passes from the caller into
' one getter. The getter hands a fixed integer to
' nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP and uses that call's result as the lookup
' key. It passes the key together with resourceCulture to GetString and returns the answer
' unchanged. hVDo0JJt1rp and resourceCulture are the only state the getters share, and no getter
' calls another, so no order of reads is required.
Namespace StringResources
    Partial Friend Class LocalizedStrings

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property RApo1ok5SWB() As String
            Get
                ' Each property in this class has the same shape: a Friend, Shared, read-only
                ' getter that builds the key and fetches the text anew on every read. Nothing is
                ' cached. A change to resourceCulture therefore shows on the very next read, and a
                ' caller that needs the same text many times can keep the returned string rather
                ' than reading the property again.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144798), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property BAYo1LPiMqP() As String
            Get
                ' Worked trace for BAYo1LPiMqP: Visual Basic evaluates arguments left to right, so
                ' FNxH38eafDP(144856) runs first. Its result becomes the key, and resourceCulture
                ' becomes the culture passed to hVDo0JJt1rp.GetString. Whatever that call returns
                ' goes straight back to the caller, with no trimming, formatting or null check
                ' applied here.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144856), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property zj9o1j0MlKq() As String
            Get
                ' The integer literal is the only thing that tells one property from another; the
                ' property name plays no part in the key. Renaming zj9o1j0MlKq leaves the text it
                ' returns as it was but breaks every caller that names it. Editing 144942 keeps
                ' callers compiling but makes them read a different entry.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144942), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property wDno1l4dN5W() As String
            Get
                ' No Try block surrounds the lookup. An exception raised by FNxH38eafDP or by
                ' GetString therefore passes straight out of this getter to whatever code read
                ' wDno1l4dN5W, and that code is left to handle it.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144986), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property GQXo1g4PZVK() As String
            Get
                ' Each getter in this class passes a different integer; checked across all of
                ' them, no two share an argument, so no two properties read the same key. A
                ' property added to this class keeps that rule only if its integer is not already
                ' used above or below.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145000), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property xPEo1SlqnPH() As String
            Get
                ' The argument 43418 breaks the mostly rising run, coming after 145000 and before
                ' 145020. No getter relies on the order of the integers. Each argument is used on
                ' its own, and where a property sits in the file has no effect on what it returns.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(43418), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property LU4o1JtAlBS() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145020), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property U3Ho127fETl() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145056), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property H2Lo1ArGCS4() As String
            Get
                ' The getter adds nothing of its own to the result. Any text a caller of
                ' H2Lo1ArGCS4 sees, including an empty string, is exactly what GetString returned
                ' for the key built from 145112.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145112), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property Ug4o1su0RCh() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145202), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property SoEo1Y5eK1W() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145292), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property u77o1TjVCDs() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145332), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property tMYo1ix2Npp() As String
            Get
                ' The property is ReadOnly and has no Set block, so no code can assign to
                ' tMYo1ix2Npp. To change the text a caller sees, change the entry reached through
                ' the key built from 145388, or change that integer; writing to the property is
                ' not possible.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145388), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property I7Bo1d3w2oH() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145454), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property F0Eo1pHwa4J() As String
            Get
                ' The property name and the integer are unrelated. To find where a text is used,
                ' start from the property name in callers. To find which entry F0Eo1pHwa4J reads,
                ' start from 145508 here.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145508), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property M9wo1hq3PGb() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145528), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property GPno1bBgMso() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145594), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property yn8o1rD7qQL() As String
            Get
                ' Friend scope limits yn8o1rD7qQL, like every property here, to code in the same
                ' assembly. Moving a caller into another assembly needs the scope widened or the
                ' returned string passed across.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145616), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property nEbo10pJyvk() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145654), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property abYo1VsJcP4() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145698), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property Uoqo1PirpWw() As String
            Get
                ' The value from GetString is returned as String without conversion. If the lookup
                ' gives Nothing, callers of Uoqo1PirpWw receive Nothing, so code that calls
                ' members such as Length on the result must handle that case itself.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145738), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property xXXo1IW0Sn0() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145778), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property hwIo1MHHh5A() As String
            Get
                ' The getter does not check hVDo0JJt1rp or resourceCulture before using them.
                ' Reading hwIo1MHHh5A therefore needs both to be ready at the moment of the read;
                ' nothing else has to be set up first.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145828), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property WEBo1vs51Rb() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145894), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property R6ao119joFq() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145908), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property FUFo1tvYpYG() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145954), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property hsYo16eEWDj() As String
            Get
                ' Every argument in this class lies between 43418 and 146886, so each literal,
                ' including 145994 here, fits in Integer with no widening or overflow.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(145994), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property VILo1CAI0BB() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146034), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property geOo1esiWVO() As String
            Get
                ' geOo1esiWVO and Kf7o1u9J4Fr below pass 146048 and 146062, and the two getters
                ' are independent of each other. Deleting or reordering either one leaves the
                ' other's result unchanged, since they are linked only through the shared
                ' hVDo0JJt1rp and resourceCulture.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146048), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property Kf7o1u9J4Fr() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146062), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property Uorofc9btiM() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146100), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property MrbofoVrXEJ() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146114), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property VCsofLC1BlL() As String
            Get
                ' The argument 146150 is a literal compiled into the getter, and no caller input
                ' reaches FNxH38eafDP. VCsofLC1BlL therefore passes the same integer on every
                ' read, and only resourceCulture can vary between reads.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146150), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property C35ofjmG8C0() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146184), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property zJaoflZ7bD6() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146212), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property TcjofgRwoN2() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146246), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property BLZofSGVMRt() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146270), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property fuiofJAadcP() As String
            Get
                ' fuiofJAadcP and MxTof27xlaJ below use 47192 and 47214, back in the lower range
                ' that 43418 opened. Swapping these two integers between the properties would swap
                ' the texts they return, while every caller would still compile.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(47192), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property MxTof27xlaJ() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(47214), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property q0iofAKekKh() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146282), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property XfPofsaHaRm() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146310), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property yggofYB0lLv() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146324), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property FWjofTOxC1D() As String
            Get
                ' FWjofTOxC1D, with 47378, is the fourth of the five getters whose argument lies
                ' below 50000. It is built and read exactly like its higher-numbered neighbours.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(47378), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property OXbofifewMs() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146334), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property awEofdxKf6Y() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146352), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property Groofp4ESPX() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146362), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property 开始() As String
            Get
                ' 开始 is spelled with non-ASCII letters, which Visual Basic accepts in identifiers.
                ' Callers must use exactly these characters, and the file must be saved in an
                ' encoding that keeps them, or the name fails to compile. Its argument 47386 is
                ' the last of the five below 50000.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(47386), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property GI2ofFcLHst() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146374), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property CUVofQ99L6I() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146386), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property zUWofOM507L() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146412), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property drAofk26akH() As String
            Get
                ' drAofk26akH takes no parameters, so it cannot choose among entries at run time.
                ' Code that needs one of several texts picks between properties itself, for
                ' example with a Select Case over its own state.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146426), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property sMkofWmYIof() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146444), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property MBGofKGGcUM() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146464), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property ermofEC82We() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146490), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property CsPofBSeSeE() As String
            Get
                ' To add a property, copy this getter whole and change only the name and the
                ' integer. Keep the Friend Shared ReadOnly modifiers so the new member is read the
                ' same way as every other one here.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146560), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property J3Xof7AmsXc() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146572), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property AZloffoFvv8() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146594), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property HqTofGnKRMg() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146624), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property jh8ofnDIpv2() As String
            Get
                ' Trace for jh8ofnDIpv2: 146644 goes to FNxH38eafDP, which produces the key; the
                ' key and resourceCulture go to GetString, and its String comes back. Neither step
                ' writes to any field of this class.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146644), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property J5NofmyYqSV() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146664), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property aLlof8bf68k() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146674), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property Vb5ofzMViYi() As String
            Get
                ' Vb5ofzMViYi passes only a key and a culture to GetString. Any joining,
                ' placeholder filling or formatting of the returned text happens in the caller,
                ' not here.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146684), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property af8ot4ojfDS() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146696), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property UGdotU8giR3() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146710), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property YhtotN3gs5y() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146724), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property OogotaGSIK4() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146736), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property o8qotH0EvEG() As String
            Get
                ' Access is by name at compile time, so a property such as o8qotH0EvEG can be
                ' removed only once no code names it. The compiler reports every remaining use,
                ' while the entry behind 146752 can stay in place unused.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146752), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property DaYotXfMyIh() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146766), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property DeXotDZXOjw() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146776), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property svqotwrBE1a() As String
            Get
                ' Every getter depends on the output of FNxH38eafDP. If that method's output for
                ' any integer changes, the matching property reads a different entry even though
                ' nothing in this getter changed. FNxH38eafDP and the stored entries must
                ' therefore stay in step.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146838), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property w4wot3KPrBF() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146848), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property L1Vot5b5LsW() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146860), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property ERfot9JkOdV() As String
            Get
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146872), resourceCulture)
            End Get
        End Property

        '''<summary>
        '''   查找 System.String 类的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property UdgotyP4kF6() As String
            Get
                ' UdgotyP4kF6 closes the class with 146886, the largest argument used here. A
                ' getter appended after it need not continue the rising run, but its integer must
                ' still differ from every one passed above.
                Return hVDo0JJt1rp.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(146886), resourceCulture)
            End Get
        End Property
    End Class
End Namespace
