Namespace VelnoMex
    ''' <summary>
    ''' The help menu: each entry opens a page of the product's web site in the browser.
    ''' </summary>
    Friend Module HelpMenuCommands
        Friend Const SiteUrl As String = "http://www.tools-site.example"

        Private Sub OpenPage(ByVal page As String)
            Process.Start(SiteUrl & page)
        End Sub

        ''' <summary>Searches the help for a word that the user types, or for the control's own name.</summary>
        Public Sub HelpSearch(ByVal control As Microsoft.Office.Core.IRibbonControl)
            Dim word As String = InputBox("搜索帮助：", "帮助", "")
            If word = "" Then Exit Sub
            OpenPage("/search?q=" & Uri.EscapeDataString(word))
        End Sub

        Public Sub OpenFirstPage(ByVal control As Microsoft.Office.Core.IRibbonControl)
            OpenPage("/")
        End Sub

        Public Sub OpenReadme(ByVal control As Microsoft.Office.Core.IRibbonControl)
            OpenPage("/readme.html")
        End Sub

        ''' <summary>About us: the settings form opens on its about panel (version and the site's links).</summary>
        Public Sub OpenAboutUs(ByVal control As Microsoft.Office.Core.IRibbonControl)
            Dim frm As New Setting_Form
            frm.Show()
            frm.ShowAbout()
        End Sub

        Public Sub OpenSoftwareUpdate(ByVal control As Microsoft.Office.Core.IRibbonControl)
            OpenPage("/update.html")
        End Sub

        Public Sub OpenPurchase(ByVal control As Microsoft.Office.Core.IRibbonControl)
            OpenPage("/post/product.html")
        End Sub

        Public Sub OpenRemoteService(ByVal control As Microsoft.Office.Core.IRibbonControl)
            OpenPage("/remote.html")
        End Sub

        Public Sub OpenUpgradePage(ByVal control As Microsoft.Office.Core.IRibbonControl)
            OpenPage("/upgrade.html")
        End Sub

        Public Sub OpenDescription(ByVal control As Microsoft.Office.Core.IRibbonControl)
            OpenPage("/desc.html")
        End Sub

        Public Sub OpenForum(ByVal control As Microsoft.Office.Core.IRibbonControl)
            OpenPage("/bbs.html")
        End Sub

        Public Sub OpenContacts()
            OpenPage("/contact.html")
        End Sub

        Public Sub OpenTraining()
            OpenPage("/training.html")
        End Sub
    End Module
End Namespace
