' Exposes read-only shared String properties on LocalizedStrings, each returning one localized
' text from the class's ResourceManager for resourceCulture. Each getter passes a fixed integer to
' nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP and uses the returned string as the resource
' name, so the property's own name plays no part in the lookup. The getters share only
' ResourceManager and resourceCulture and keep no state of their own, so they can be read in any
' order and none depends on another being read first. The value resourceCulture holds at read time
' decides the language, with the usual fallback through parent cultures to the neutral resources.
Imports System.Globalization

Namespace StringResources
    Partial Friend Class LocalizedStrings

        ''' <summary>
        ''' Nothing is cached. Each read does a fresh lookup with the value resourceCulture has at that
        ''' moment. Text already placed on a menu or button keeps the old language after a culture
        ''' change until the property is read again.
        ''' </summary>
        Friend Shared ReadOnly Property PageBreakTopRipped() As String
            Get
                ' The resource name is not written out here: the integer 155176 goes to
                ' nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP, and the string it returns
                ' is the name GetString looks up. If resourceCulture is Nothing, ResourceManager
                ' uses the calling thread's CurrentUICulture; otherwise it tries that culture,
                ' then its parent cultures, then the neutral resources.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155176), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PageBreakVertical() As String
            Get
                ' The getters in this file differ only in their integer argument. Changing 155276
                ' here changes which resource PageBreakVertical returns, while every caller still
                ' compiles, so a wrong edit shows up only at run time as different text.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155276), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property pie_viallist() As String
            Get
                ' When the resources load but hold no entry under the computed name, in the chosen
                ' culture or any fallback, GetString returns Nothing rather than throwing. A
                ' caller that sets a control's text from pie_viallist then gets a blank label
                ' instead of an error.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155294), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ppt1() As String
            Get
                ' ppt1 and ppt further down (argument 155640) are separate lookups. Each uses
                ' whatever key its own integer yields, and nothing ties the two together, so they
                ' can return different text despite their similar names.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155314), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Preview() As String
            Get
                ' If the entry found under the computed name holds something other than a string,
                ' GetString throws InvalidOperationException instead of converting it. Preview
                ' therefore relies on that entry being text.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155338), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property readonly1() As String
            Get
                ' Arguments rise through the file in step with property order, from 155176 at the
                ' top to 157018 at the end. The gaps between neighbours vary, for example 155366
                ' here against 155406 for process_page, so a new getter's argument cannot be
                ' derived from its neighbours.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155366), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property process_page() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155406), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property pencil() As String
            Get
                ' Visual Basic names ignore case, so pencil and a would-be Pencil property count
                ' as one name and could not both be declared. A further variant needs a spelling
                ' that differs beyond case, as Pencil2 does.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155498), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property People() As String
            Get
                ' With resourceCulture left as Nothing, two threads with different
                ' CurrentUICulture values can read People at the same time and get text in
                ' different languages. The culture is taken from the calling thread on each read.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155548), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property photo() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155562), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property plusItem() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155584), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property point() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155608), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pngtrans() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155624), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ppt() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155640), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property baogao() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155656), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Button() As String
            Get
                ' Inside LocalizedStrings, the simple name Button refers to this property. Code in
                ' this class that needs a type called Button must qualify it with its namespace,
                ' and Group, Page, Home and Version below behave the same way.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155672), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Group() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155688), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Microsoft_Word_Document() As String
            Get
                ' Microsoft_Word_Document uses underscores only to form a legal identifier. They
                ' have no effect on the lookup, which uses only the string produced from 155706.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155706), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property home_page() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155726), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property page_white() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155744), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property page_word() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155764), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property comment() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155798), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Route() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155816), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property map_magnify() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155832), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property map_pin() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155852), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property marker() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155870), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Flag_Green() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155886), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property index() As String
            Get
                ' index is an ordinary parameterless property, not an indexer. It has no Default
                ' modifier and takes no arguments, so callers read LocalizedStrings.index as a
                ' name rather than indexing into the class.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155912), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property factor() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155972), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property definefactor() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(155998), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property breakpoint() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156020), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ChartPrebbExcel() As String
            Get
                ' ChartPrebbExcel, ChartExcel and ChartIcon each look up their own key. Text that
                ' should match across them must be kept in step in the resource entries, because
                ' none of these getters reads from another.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156044), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property panel() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156062), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToggleExcel() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156094), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemainCNY() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156118), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property chart_pie() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156142), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TemplockOka() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156168), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HSBZ() As String
            Get
                ' HSBZ is returned exactly as GetString finds it. No trimming, formatting or
                ' culture-specific casing is applied here, so any placeholders in the entry stay
                ' for the caller to fill.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156190), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Home() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156212), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Diaodong() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156234), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MonthFin() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156256), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Page() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156278), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Version() As String
            Get
                ' Version returns localized text from the resources and is not computed from the
                ' assembly. It changes only when the resource entry for its key changes or
                ' resourceCulture selects a different language.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156300), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSExcel() As String
            Get
                ' MSExcel, exceloffice, ToggleExcel and the other Excel-named getters are
                ' independent lookups. Renaming one of them leaves its text unchanged, because the
                ' key comes only from the integer argument.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156322), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property chart_new() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156344), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pencil2() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156366), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RowAllDown() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156388), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property save() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156414), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property replace() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156432), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property nodeChildProj() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156450), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property nodeNormal() As String
            Get
                ' nodeChildProj and nodeNormal sit next to each other with arguments 156450 and
                ' 156468. Swapping those two integers would swap the texts the two properties
                ' return, while all callers keep compiling.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156468), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Auto() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156484), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ChartExcel() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156500), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ChartIcon() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156518), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property volumeRecycling() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156556), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property recordfreeze() As String
            Get
                ' Setting resourceCulture to a culture that has no resources of its own does not
                ' fail here. ResourceManager falls back to the parent culture and then the neutral
                ' resources, so recordfreeze still returns the neutral text.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156574), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IFRS() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156594), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Outlook() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156624), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property bilinkedProject() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156654), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property exceloffice() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156680), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property guanzi() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156700), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property report1() As String
            Get
                ' report1 and report2 use 156720 and 156740 and share nothing else. Like ppt1 and
                ' ppt, the trailing digit in the name carries no meaning in the lookup.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156720), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property report2() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156740), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportUseCase() As String
            Get
                ' Callers compile against the member names ExportUseCase, ExportSnapshort and
                ' ExportBlance as they are spelled. Renaming any of them means updating each
                ' caller, and the returned text stays the same because the key depends only on the
                ' integer.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156770), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportSnapshort() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156800), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteConclusion() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156830), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportBlance() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156854), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportToWord() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156872), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportToExcel() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156894), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportToPpt() As String
            Get
                ' ExportToWord, ExportToExcel and ExportToPpt are three lookups with arguments 22
                ' and 20 apart. Each returns Nothing independently if its own entry is absent, so
                ' one missing entry does not affect the other two.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156916), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FolderBlank() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156936), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property validationWhiteExcel() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156958), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property uploadExcel() As String
            Get
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(156988), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property downloadeExcel() As String
            Get
                ' Like every getter here, downloadeExcel holds no state and has no setter. What it
                ' returns can change only through the resource entry for its key, or by changing
                ' resourceCulture before the property is read.
                Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(157018), resourceCulture)
            End Get
        End Property

    End Class
End Namespace
