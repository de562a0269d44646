''' <summary>
''' Jobs 7 to 9: the preview pane, its page analysis tree and its toolbar.
''' </summary>
Public Class BrowserTests

    ''' <summary>
    ''' Finds a node two levels under the tree's root: first the group whose text starts with
    ''' strGroup, so "Hyperlinks" matches "Hyperlinks (6)", then its child named exactly strName.
    ''' Single throws if either is missing or repeated.
    ''' </summary>
    Private Shared Function Node(ByVal frm As frmMain, ByVal strGroup As String, ByVal strName As String) As TreeNode
        Dim objGroup As TreeNode = frm.trvPageAnalysis.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text.StartsWith(strGroup))
        Return objGroup.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = strName)
    End Function

    <Fact>
    Public Sub Job7_SelectingAResultPreviewsItsPage()
        Using objSite As New TestSite, frm As frmMain = OpenMain()
            frm.SpiderURL(objSite.Root & "index.html", "http://127.0.0.1", 100)
            ' The asserts below depend on this selection loading the row's page into the preview
            ' and analysis tree.
            frm.lsvLinks.Items.Cast(Of ListViewItem).First(Function(i) i.Text = objSite.Root & "index.html").Selected = True

            Dim objRoot As TreeNode = frm.trvPageAnalysis.Nodes(0)
            Assert.Equal("Home", objRoot.Text)
            Assert.Equal({"Hyperlinks (6)", "Images (2)"}, objRoot.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"Second page", "Gone", "Picture", "Mail", "Outside", "Top"}, objRoot.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal(objSite.Root & "page2.html", Node(frm, "Hyperlinks", "Second page").Nodes(0).Text)
            ' ImageIndex 1 marks a link the scan found broken (Gone points at a 404 page), 0 a
            ' working one.
            Assert.Equal(1, Node(frm, "Hyperlinks", "Gone").ImageIndex)
            Assert.Equal(0, Node(frm, "Hyperlinks", "Second page").ImageIndex)
            Assert.Equal({"Picture", "[No image alt found]"}, objRoot.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal(objSite.Root & "logo.png", Node(frm, "Images", "[No image alt found]").Nodes(0).Text)
            Assert.Contains("<title>Home</title>", frm.txtBrowserSource.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job8_SelectingALinkHighlightsItAndAnHrefLoadsIt()
        Using objSite As New TestSite, frm As frmMain = OpenMain()
            frm.webBrowser.Navigate(objSite.Root & "index.html")

            frm.trvPageAnalysis.SelectedNode = Node(frm, "Hyperlinks", "Second page")
            ' links(0) is the Second page anchor; selecting its node highlights it by writing
            ' background-color into its style attribute.
            Assert.Contains("background-color: YELLOW", frm.webBrowser.Document.links(0).outerHTML)

            frm.trvPageAnalysis.SelectedNode = Node(frm, "Hyperlinks", "Outside")
            ' Selecting another link puts the first back to its original markup, while the new one
            ' (links(4), Outside, fifth in page order) is outlined with a border.
            Assert.Equal("<a href=""page2.html"">Second page</a>", frm.webBrowser.Document.links(0).outerHTML)
            Assert.Contains("border: 1px solid YELLOW", frm.webBrowser.Document.links(4).outerHTML)

            frm.trvPageAnalysis.SelectedNode = Node(frm, "Hyperlinks", "Second page").Nodes(0)
            ' Selecting the address node under a link loads that address, so the tree's root
            ' becomes page2's title.
            Assert.Equal("Two", frm.trvPageAnalysis.Nodes(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job9_BrowserToolbar()
        Using objSite As New TestSite, frm As frmMain = OpenMain()
            frm.webBrowser.Navigate(objSite.Root & "index.html")
            frm.webBrowser.Navigate(objSite.Root & "page2.html")

            frm.cmdBrowserBack.PerformClick()
            Assert.Equal("Home", frm.trvPageAnalysis.Nodes(0).Text)
            frm.cmdBrowserForward.PerformClick()
            Assert.Equal("Two", frm.trvPageAnalysis.Nodes(0).Text)
            objSite.Pages("/page2.html") = "<html><head><title>Changed</title></head></html>"
            frm.cmdBrowserRefresh.PerformClick()
            ' Refresh fetches the page again rather than reusing the loaded copy, so the changed
            ' title shows.
            Assert.Equal("Changed", frm.trvPageAnalysis.Nodes(0).Text)

            frm.cmdBrowserSource.PerformClick()
            ' Index 0 in the panel's control collection is the control at the front, so each
            ' button brings its own view on top.
            Assert.Equal(0, frm.PanelBottomRightBottom.Controls.GetChildIndex(frm.txtBrowserSource))
            frm.cmdBrowserPreview.PerformClick()
            Assert.Equal(0, frm.PanelBottomRightBottom.Controls.GetChildIndex(frm.webBrowser))
        End Using
    End Sub
End Class
