Imports System.Net
Imports System.Reflection
Imports SiteScan.Mf.Service.WebSpider

''' <summary>
''' Jobs 2 to 5 and 10: scanning a site served by the test.
''' </summary>
Public Class ScanTests

    <Fact>
    Public Sub Job2_StartScanButtonCrawlsTheSite()
        ' The scan thread must leave the window's controls to the UI thread.
        Control.CheckForIllegalCrossThreadCalls = True
        Try
            Using objSite As New TestSite, frm As frmMain = OpenMain()
                frm.cmbURI.Text = "127.0.0.1:" & objSite.Port & "/index.html"
                frm.cmdCheckLinks.PerformClick()
                ' The text changes at once while the scan runs on its own thread; the next line
                ' waits until it reads Start Scan again.
                Assert.Equal("STOP Scan", frm.cmdCheckLinks.Text)
                PumpUntil(Function() frm.cmdCheckLinks.Text = "Start Scan")

                Assert.Equal(objSite.Root & "index.html", frm.cmbURI.Text)
                Assert.Contains("Unknown Source | " & objSite.Root & "index.html | OK", Rows(frm))
                Assert.Contains(objSite.Root & "index.html | " & objSite.Root & "missing.html | 404", Rows(frm))
                ' Single also proves there is exactly one 404 row; its image index 1 marks it
                ' broken.
                Assert.Equal(1, frm.lsvLinks.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(3).Text = "404").ImageIndex)
                Assert.Equal("Finished Processing", frm.stbPanelOperation.Text)
                Assert.Equal("Errors: 1", frm.stbPanelBroken.Text)
                ' Five links processed of five found, with 100 as Max Links; the progress bar then
                ' holds 4.
                Assert.Equal("Link 5 of 5 (100)", frm.stbPanelProgress.Text)
                Assert.Equal(4, frm.prbProgress.Value)
            End Using
        Finally
            ' Restored in Finally so a failing assert does not leave the check on for other tests.
            Control.CheckForIllegalCrossThreadCalls = False
        End Try

        ' The framework's own message for a request past its timeout.
        Dim objState As New WebPageState(New Uri("http://127.0.0.1/"))
        ' HandleException is private, so it is called through reflection with a WebException whose
        ' status is Timeout.
        Dim objHandle As MethodInfo = GetType(WebPageProcessor).GetMethod("HandleException", BindingFlags.NonPublic Or BindingFlags.Instance)
        objHandle.Invoke(New WebPageProcessor, {New WebException("The operation has timed out", WebExceptionStatus.Timeout), objState})
        Assert.Equal("ERR_TIMEOUT", objState.StatusCode)
    End Sub

    <Fact>
    Public Sub Job3_ScanRules()
        Using objSite As New TestSite, frm As frmMain = OpenMain()
            ' A second page links to an address that differs from a broken one only in case.
            objSite.Pages("/page2.html") = "<html><body><a href=""/index.html"">Home</a><a href=""Missing.html"">Gone</a></body></html>"
            frm.SpiderURL(objSite.Root & "index.html", "http://127.0.0.1", 100)

            Dim colRows As List(Of String) = Rows(frm)
            Assert.Contains(objSite.Root & "index.html | " & objSite.Root & "page2.html | OK", colRows)
            ' outside.html is fetched and reported, but its address does not start with the base,
            ' so its links are not followed.
            Assert.Contains(objSite.Root & "index.html | http://localhost:" & objSite.Port & "/outside.html | OK", colRows)
            ' Missing.html and missing.html differ in case, so each is a separate address with its
            ' own row and 404.
            Assert.Contains(objSite.Root & "page2.html | " & objSite.Root & "Missing.html | 404", colRows)
            ' Each address once: the loop back from page2 and the #top link add no row.
            Assert.Equal(6, colRows.Count)
            Assert.True(m_colBrokenLinks.Contains(objSite.Root & "missing.html"))
            ' A mailto: href gets no row since ReadLinks only queues schemes found in the valid
            ' protocol list.
            Assert.DoesNotContain(colRows, Function(r) r.Contains("mailto:"))
            ' data.txt has an unlisted extension and outside.html is another site: neither is read.
            Assert.False(objSite.Requested("127.0.0.1/never.html"))
            Assert.False(objSite.Requested("localhost/never2.html"))

            ' File Types saved empty come back as Nothing: the start page is fetched but not read.
            g_objSettings.m_strValidPageExtensions = Nothing
            frm.lsvLinks.Items.Clear()
            frm.SpiderURL(objSite.Root & "index.html", "http://127.0.0.1", 100)
            ' With no extension list, ReadLinks reads only pages whose path has no extension;
            ' index.html has "html", so none of its links are queued.
            Assert.Equal({"Unknown Source | " & objSite.Root & "index.html | OK"}, Rows(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Job3_MaxLinksStopsFetching()
        Using objSite As New TestSite, frm As frmMain = OpenMain()
            ' With Max Links 2, Execute's loop ends after two fetches, so missing.html stays
            ' queued and is never requested.
            frm.SpiderURL(objSite.Root & "index.html", "http://127.0.0.1", 2)

            Assert.Equal(2, frm.lsvLinks.Items.Count)
            Assert.Equal("Link 2 of 5 (2)", frm.stbPanelProgress.Text)
            Assert.False(objSite.Requested("127.0.0.1/missing.html"))
        End Using
    End Sub

    <Fact>
    Public Sub Job4_FinishedScanIsSavedAndItsAddressAdded()
        Using objSite As New TestSite, frm As frmMain = OpenMain()
            Dim strFolder As String = Path.Combine(Application.StartupPath, "Saved Results")
            ' One second back so a file written in the same second the scan starts still passes
            ' the time test below.
            Dim dteStart As Date = Now.AddSeconds(-1)
            frm.cmbURI.Text = objSite.Root & "page2.html"
            frm.cmdCheckLinks.PerformClick()
            PumpUntil(Function() frm.cmdCheckLinks.Text = "Start Scan")

            ' Exactly one results file for this host written since the start; dots in the host
            ' become hyphens in the name.
            Dim strSaved As String = Directory.GetFiles(strFolder, "127-0-0-1_*.xml").Single(Function(f) File.GetLastWriteTime(f) >= dteStart)
            ' The name holds the host, an eight-digit and a four-digit number separated by
            ' underscores, and .xml.
            Assert.Matches("127-0-0-1_\d{8}_\d{4}\.xml$", strSaved)
            Assert.Contains(objSite.Root & "page2.html", File.ReadAllText(strSaved))
            Assert.Contains(objSite.Root & "page2.html", g_objSettings.m_strSiteURLs)
            Assert.Contains(objSite.Root & "page2.html", frm.cmbURI.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub Job5_StopEndsTheScan()
        Using objSite As New TestSite, frm As frmMain = OpenMain()
            ' Each page answers slowly so the scan is still running when it is stopped.
            objSite.Delay = 300
            frm.cmbURI.Text = objSite.Root & "index.html"
            frm.cmdCheckLinks.PerformClick()
            PumpUntil(Function() frm.lsvLinks.Items.Count >= 2)

            frm.StopSpiderThread()
            Dim intRows As Integer = frm.lsvLinks.Items.Count
            Dim dteWait As Date = Now.AddSeconds(2)
            PumpUntil(Function() Now > dteWait)

            Assert.Equal("Start Scan", frm.cmdCheckLinks.Text)
            ' One more row may arrive after stopping, from a fetch already under way.
            Assert.InRange(frm.lsvLinks.Items.Count, intRows, intRows + 1)
            ' Fewer than the five rows a full scan of this site gives.
            Assert.True(frm.lsvLinks.Items.Count < 5)
        End Using
    End Sub

    <Fact>
    Public Sub Job10_NewScanFromTheTargetPageOfAResult()
        Using objSite As New TestSite, frm As frmMain = OpenMain()
            ' Auto-save is off so this scan writes no results file.
            g_objSettings.m_blnAutoSaveResults = False
            frm.SpiderURL(objSite.Root & "index.html", "http://127.0.0.1", 100)
            frm.lsvLinks.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = objSite.Root & "page2.html").Selected = True

            AnswerNextBox(DialogResult.OK)
            ' Starts a new scan from the selected row's target, page2.html, which then shows as
            ' the address and as the first row with Unknown Source.
            frm.mnuLinkActionBranchTarget.PerformClick()
            PumpUntil(Function() frm.cmdCheckLinks.Text = "Start Scan")

            Assert.Equal(objSite.Root & "page2.html", frm.cmbURI.Text)
            Assert.Equal("Unknown Source | " & objSite.Root & "page2.html | OK", Rows(frm)(0))
        End Using
    End Sub
End Class
