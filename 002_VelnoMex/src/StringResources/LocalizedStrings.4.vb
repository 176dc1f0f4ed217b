Namespace StringResources
    Partial Friend Class LocalizedStrings

        ''' <summary>
        ''' Each property fetches its text on every read, and nothing is cached here. A change to
        ''' the culture field or to the thread's UI culture takes effect on the next read.
        ''' </summary>
        Friend Shared ReadOnly Property x39ULKNNV2p() As String
            Get
                ' The literal is the resource name and must match the entry exactly. It is
                ' separate from the property name, so renaming the property alone keeps the lookup
                ' working, while editing the literal breaks it. If the chosen culture lacks the
                ' entry, the lookup falls back through the parent cultures to the neutral
                ' resources. If none of them has it, GetString returns Nothing rather than
                ' throwing, so callers must allow for Nothing. It throws
                ' MissingManifestResourceException only when no usable resource set is found at
                ' all. It throws InvalidOperationException when the entry exists but is not a
                ' string.
                Return ResourceManager.GetString("x39ULKNNV2p", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' HScULETZhMI follows the same pattern as the property above. The getter passes a literal
        ''' that happens to equal the property's own name, but nothing checks that the two stay
        ''' equal.
        ''' </summary>
        Friend Shared ReadOnly Property HScULETZhMI() As String
            Get
                ' The literal is matched against entry names case-sensitively unless IgnoreCase
                ' has been turned on for this ResourceManager, so "hscULETZhMI" would miss this
                ' entry and yield Nothing.
                Return ResourceManager.GetString("HScULETZhMI", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Visual Basic treats Bo9ULBUytsl and bo9ulbuytsl as one identifier, so a second property
        ''' differing only in case will not compile. Two literals differing only in case still name
        ''' two separate entries.
        ''' </summary>
        Friend Shared ReadOnly Property Bo9ULBUytsl() As String
            Get
                ' resourceCulture is read at the moment of each call. When it is Nothing,
                ' GetString uses the calling thread's CurrentUICulture, so two threads with
                ' different UI cultures can get different text from this same property.
                Return ResourceManager.GetString("Bo9ULBUytsl", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Being Shared, pSdUL7FHxkK is read through the class name with no instance, and Friend
        ''' keeps it visible only inside this assembly.
        ''' </summary>
        Friend Shared ReadOnly Property pSdUL7FHxkK() As String
            Get
                ' An entry that exists but holds empty text comes back as an empty string, not
                ' Nothing, so checking for Nothing alone will not catch blank text.
                Return ResourceManager.GetString("pSdUL7FHxkK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlsULfwqexO() As String
            Get
                ' Worked fallback: resourceCulture is fr-CA and KlsULfwqexO is defined only in the
                ' neutral resources. The lookup tries fr-CA, then fr, then neutral, and returns
                ' the neutral text.
                Return ResourceManager.GetString("KlsULfwqexO", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Where a property sits among the others has no bearing on which entry it reads, so moving
        ''' rQAULGcqvVk elsewhere in the class leaves its result unchanged.
        ''' </summary>
        Friend Shared ReadOnly Property rQAULGcqvVk() As String
            Get
                ' Two properties passing the same literal would return identical text, so a copied
                ' property needs its literal edited as well as its name.
                Return ResourceManager.GetString("rQAULGcqvVk", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the properties that pass a number to FNxH38eafDP, these name their entry directly
        ''' in the string literal, so each key can be checked against the resource entries by eye.
        ''' </summary>
        Friend Shared ReadOnly Property nCIULnw7LEV() As String
            Get
                ' Each read repeats the lookup. A caller needing the text many times in a loop can
                ' keep it in a local variable, but that copy will not follow a later culture
                ' change.
                Return ResourceManager.GetString("nCIULnw7LEV", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' There is no setter, so callers cannot replace aTHULmO6wX9's text at run time. Changing
        ''' it means editing the entry in every culture that defines it.
        ''' </summary>
        Friend Shared ReadOnly Property aTHULmO6wX9() As String
            Get
                ' The text is returned exactly as stored, with no trimming or formatting applied,
                ' and any placeholders it contains are left for the caller to fill.
                Return ResourceManager.GetString("aTHULmO6wX9", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property fvvUL8g8V5P() As String
            Get
                ' If resourceCulture is the invariant culture, only the neutral resources are
                ' searched, so translated text is skipped even when a satellite for the user's
                ' language exists.
                Return ResourceManager.GetString("fvvUL8g8V5P", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property j9rULzYs2AL() As String
            Get
                Return ResourceManager.GetString("j9rULzYs2AL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EkqUN47CZh2() As String
            Get
                ' A misspelt literal still compiles. It shows up only as missing text where the
                ' result is displayed, or as a NullReferenceException where a member of the result
                ' is called.
                Return ResourceManager.GetString("EkqUN47CZh2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErPUNUuKxwF() As String
            Get
                Return ResourceManager.GetString("ErPUNUuKxwF", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Uv2UNNHFVRP() As String
            Get
                Return ResourceManager.GetString("Uv2UNNHFVRP", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Calling .Length or .Trim on the result without a Nothing check throws when no culture
        ''' has the entry, while Visual Basic's Len returns 0 for Nothing.
        ''' </summary>
        Friend Shared ReadOnly Property PiNUNa4e2GX() As String
            Get
                ' Visual Basic's & operator treats Nothing as an empty string, so joining this
                ' text into a longer message raises no error but leaves a gap where the entry
                ' should be.
                Return ResourceManager.GetString("PiNUNa4e2GX", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' In Visual Basic, comparing the result with "" using = is True for Nothing as well, so
        ''' that test catches both a missing entry and an empty one.
        ''' </summary>
        Friend Shared ReadOnly Property zBWUNH0DRro() As String
            Get
                Return ResourceManager.GetString("zBWUNH0DRro", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Setting resourceCulture to a culture that has no satellite resources at all is not an
        ''' error. Lookups for hu0UNXtHNlk then fall back to the neutral text.
        ''' </summary>
        Friend Shared ReadOnly Property hu0UNXtHNlk() As String
            Get
                Return ResourceManager.GetString("hu0UNXtHNlk", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ae1UNDZQfaJ() As String
            Get
                Return ResourceManager.GetString("ae1UNDZQfaJ", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property D9sUNwcRiS6() As String
            Get
                ' The first read for a given culture can be slower than later ones, because the
                ' ResourceManager loads that culture's resource set on first use and reuses it
                ' afterward.
                Return ResourceManager.GetString("D9sUNwcRiS6", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property yHxUN3j7M3g() As String
            Get
                Return ResourceManager.GetString("yHxUN3j7M3g", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CmbUN5FmF8M() As String
            Get
                Return ResourceManager.GetString("CmbUN5FmF8M", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The literal is plain text, so searching for "rJhUN9SqIms" finds both the resource entry
        ''' and this property's lookup.
        ''' </summary>
        Friend Shared ReadOnly Property rJhUN9SqIms() As String
            Get
                Return ResourceManager.GetString("rJhUN9SqIms", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DdJUNyUcobv() As String
            Get
                Return ResourceManager.GetString("DdJUNyUcobv", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property xDXUNRljmUV() As String
            Get
                Return ResourceManager.GetString("xDXUNRljmUV", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Each property reads the culture on its own, so if the culture changes between reading
        ''' two properties for one message, that message can mix two languages.
        ''' </summary>
        Friend Shared ReadOnly Property IRYUNx9rSbw() As String
            Get
                Return ResourceManager.GetString("IRYUNx9rSbw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property kGmUNZjx1AM() As String
            Get
                Return ResourceManager.GetString("kGmUNZjx1AM", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FsgUNq32CUe() As String
            Get
                Return ResourceManager.GetString("FsgUNq32CUe", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' String.IsNullOrEmpty on the result covers both a missing entry (Nothing) and an entry
        ''' stored as empty text.
        ''' </summary>
        Friend Shared ReadOnly Property KrhUNFGyuAs() As String
            Get
                Return ResourceManager.GetString("KrhUNFGyuAs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' In literals such as x0QUNQ9NLee, the digit zero and the letter O are different
        ''' characters. Typing the wrong one names a different entry, which still compiles and
        ''' returns Nothing.
        ''' </summary>
        Friend Shared ReadOnly Property x0QUNQ9NLee() As String
            Get
                Return ResourceManager.GetString("x0QUNQ9NLee", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ayTUNOZ0Xtk() As String
            Get
                Return ResourceManager.GetString("ayTUNOZ0Xtk", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Every culture's resources must store the entry under exactly this name. A translation
        ''' saved under a variant spelling is never found, and the parent culture's text is shown
        ''' instead.
        ''' </summary>
        Friend Shared ReadOnly Property mJDUNka0oSr() As String
            Get
                Return ResourceManager.GetString("mJDUNka0oSr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JFUUNWdilCo() As String
            Get
                Return ResourceManager.GetString("JFUUNWdilCo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NFvUNKgxOeL() As String
            Get
                Return ResourceManager.GetString("NFvUNKgxOeL", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' If the neutral resources lose this entry while some satellites keep it, users of those
        ''' cultures still see text, and all other cultures get Nothing.
        ''' </summary>
        Friend Shared ReadOnly Property ebWUNEkHHZd() As String
            Get
                Return ResourceManager.GetString("ebWUNEkHHZd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EBnUNB70nZV() As String
            Get
                Return ResourceManager.GetString("EBnUNB70nZV", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property nDqUN7h3T4f() As String
            Get
                Return ResourceManager.GetString("nDqUN7h3T4f", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' These are properties, not constants, so their text cannot be used where Visual Basic
        ''' requires a constant expression, such as a Const declaration or an attribute argument.
        ''' </summary>
        Friend Shared ReadOnly Property LBvUNfZS0EY() As String
            Get
                Return ResourceManager.GetString("LBvUNfZS0EY", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property g15UNGN2o5F() As String
            Get
                Return ResourceManager.GetString("g15UNGN2o5F", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property vHMUNnKyJ3E() As String
            Get
                Return ResourceManager.GetString("vHMUNnKyJ3E", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The returned text varies by culture, so comparing it with a fixed literal to choose
        ''' behaviour works in one language only.
        ''' </summary>
        Friend Shared ReadOnly Property U6iUNm6Gpbh() As String
            Get
                Return ResourceManager.GetString("U6iUNm6Gpbh", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property F65UN8gU9y1() As String
            Get
                Return ResourceManager.GetString("F65UN8gU9y1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property rjWUNzeMyik() As String
            Get
                Return ResourceManager.GetString("rjWUNzeMyik", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Strings are immutable, so a caller that calls Replace or ToUpper on the result gets a
        ''' new string, and the stored entry is unaffected.
        ''' </summary>
        Friend Shared ReadOnly Property ujVUj4hZaup() As String
            Get
                Return ResourceManager.GetString("ujVUj4hZaup", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inkUjUJtbJf() As String
            Get
                Return ResourceManager.GetString("inkUjUJtbJf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property lleUjNb3jOy() As String
            Get
                Return ResourceManager.GetString("lleUjNb3jOy", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Adding a satellite that defines this entry changes the result for that culture alone,
        ''' with no edit to this property.
        ''' </summary>
        Friend Shared ReadOnly Property n9XUjaJ9a1v() As String
            Get
                Return ResourceManager.GetString("n9XUjaJ9a1v", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property kwqUjH3onmi() As String
            Get
                Return ResourceManager.GetString("kwqUjH3onmi", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BSCUjXp2s0S() As String
            Get
                Return ResourceManager.GetString("BSCUjXp2s0S", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Deleting a property makes every reference to it fail to compile, which lists each use
        ''' that must change. Deleting only the resource entry lets those uses compile and receive
        ''' Nothing.
        ''' </summary>
        Friend Shared ReadOnly Property hhlUjDmcdu8() As String
            Get
                Return ResourceManager.GetString("hhlUjDmcdu8", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property H0mUjw2ox5R() As String
            Get
                Return ResourceManager.GetString("H0mUjw2ox5R", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IfIUj3so2TV() As String
            Get
                Return ResourceManager.GetString("IfIUj3so2TV", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Any line breaks or leading spaces stored in the entry are returned as they are, so the
        ''' caller decides how multi-line text is laid out.
        ''' </summary>
        Friend Shared ReadOnly Property s2VUj5Fg2Cm() As String
            Get
                Return ResourceManager.GetString("s2VUj5Fg2Cm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property qvwUj9ZIumt() As String
            Get
                Return ResourceManager.GetString("qvwUj9ZIumt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property pYfUjyDnqZF() As String
            Get
                Return ResourceManager.GetString("pYfUjyDnqZF", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property fZ4UjRqEdGv() As String
            Get
                Return ResourceManager.GetString("fZ4UjRqEdGv", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MbhUjxX1Idn() As String
            Get
                Return ResourceManager.GetString("MbhUjxX1Idn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ccWUjZ4og6G() As String
            Get
                Return ResourceManager.GetString("ccWUjZ4og6G", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' ResourceManager and resourceCulture are shared by every property in the class. Setting
        ''' the culture for one screen therefore changes what every other screen gets on its next
        ''' read.
        ''' </summary>
        Friend Shared ReadOnly Property FYpUjq86S5U() As String
            Get
                Return ResourceManager.GetString("FYpUjq86S5U", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeAUjFBR1sm() As String
            Get
                Return ResourceManager.GetString("GeAUjFBR1sm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HRlUjQX6FsN() As String
            Get
                Return ResourceManager.GetString("HRlUjQX6FsN", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Reading each property under every shipped culture and checking for Nothing finds
        ''' literals that have no matching entry, which the compiler cannot detect.
        ''' </summary>
        Friend Shared ReadOnly Property ilnUjOFnM0B() As String
            Get
                Return ResourceManager.GetString("ilnUjOFnM0B", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iEhUjkf2qt3() As String
            Get
                Return ResourceManager.GetString("iEhUjkf2qt3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property spPUjWW3Oxv() As String
            Get
                Return ResourceManager.GetString("spPUjWW3Oxv", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TQNUjKstjGn() As String
            Get
                Return ResourceManager.GetString("TQNUjKstjGn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property pLUUjEmcfwd() As String
            Get
                Return ResourceManager.GetString("pLUUjEmcfwd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property yqvUjBOwVGY() As String
            Get
                Return ResourceManager.GetString("yqvUjBOwVGY", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The lookup does not trim the name. A literal with a stray space, such as "rrHUj7DsXEq ",
        ''' names a different entry.
        ''' </summary>
        Friend Shared ReadOnly Property rrHUj7DsXEq() As String
            Get
                Return ResourceManager.GetString("rrHUj7DsXEq", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VD5UjfN9DLm() As String
            Get
                Return ResourceManager.GetString("VD5UjfN9DLm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property u91UjG6xZoS() As String
            Get
                Return ResourceManager.GetString("u91UjG6xZoS", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Because of parent-culture fallback, a partly translated satellite is accepted. Entries
        ''' it lacks appear in the parent language, so one screen can show two languages.
        ''' </summary>
        Friend Shared ReadOnly Property cEyUjnRg8qm() As String
            Get
                Return ResourceManager.GetString("cEyUjnRg8qm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property nTXUjmWqOP1() As String
            Get
                Return ResourceManager.GetString("nTXUjmWqOP1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RqdUj801u7J() As String
            Get
                Return ResourceManager.GetString("RqdUj801u7J", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Passing resourceCulture instead of calling the one-argument GetString is what lets the
        ''' class-wide culture field override the thread's UI culture. Dropping the argument would
        ''' make the lookup ignore that field.
        ''' </summary>
        Friend Shared ReadOnly Property RmDUjz0FBCI() As String
            Get
                Return ResourceManager.GetString("RmDUjz0FBCI", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' A new text needs both an entry in the resources and a property whose literal names that
        ''' entry. A property without a matching entry still compiles, but it yields Nothing at run
        ''' time.
        ''' </summary>
        Friend Shared ReadOnly Property OowUa43q9vW() As String
            Get
                ' None of these getters catches exceptions from GetString, so a missing resource
                ' set or a non-string entry surfaces in whatever code first reads the property.
                Return ResourceManager.GetString("OowUa43q9vW", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
