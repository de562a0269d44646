Option Explicit On 

Imports SiteScan.Mf.Service.WebSpider
Imports System.Xml
Imports System.IO
Imports System.Threading
Imports mshtml

Public Class frmMain

    ''' <summary>
    ''' Stays True until Load ends. ValueChanged fires while InitializeComponent sets the designer
    ''' value of 100, before g_objSettings exists, and this flag makes the handler skip that write.
    ''' </summary>
    Private m_blnFormLoading As Boolean = True
    ''' <summary>
    ''' Nothing means no scan is running. Every start, stop, close and clear path tests this field.
    ''' </summary>
    Private m_objThread As Thread
    Private m_dteStartTime As DateTime
    ''' <summary>
    ''' Element last highlighted in the preview, paired with its markup from before highlighting in
    ''' m_strOldElementBorder.
    ''' </summary>
    Private m_objOldElement As IHTMLElement = Nothing
    Private m_strOldElementBorder As String
    Private m_strBaseURI As String

    Public Sub New()
        MyBase.New()

        'Store reference to GUI form for Events class to use 
        SetGUIReference(Me)

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The WebBrowser ActiveX control requires a single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmMain())
    End Sub

#Region "Form Events"

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Create new instance of settings class
        g_objSettings = New clsSettings

        ' Needs g_objSettings, so it must follow the line above. When the trial has expired it
        ' shows a modal settings dialog before the form appears.
        CheckRegistrationStatus(True)

        Try
            ' The Double result is converted to Integer. For example, a height of 960 gives 300.
            Me.panelMiddle.Height = Me.Height / 3.2
        Catch exUnhandledRuntimeError As System.Exception
            'Do nothing
        End Try

        'Load persisted settings to form
        Try
            ' Assigning a value outside 0..99999 throws. The Catch reports 1024, and the dropdown
            ' then stays unloaded.
            Me.spnMaxURLs.Value = g_objSettings.m_lngMaxURLs
            LoadURIDropdown()
            Me.cmbURI.Focus()
        Catch exUnhandledRuntimeError As System.Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_SettingsApplyFailed)
        End Try

        m_blnFormLoading = False
    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The Finally also runs on the Exit Sub below, so settings are saved even when closing is
        ' cancelled.
        Try
            'Check for active thread
            If IsNothing(m_objThread) = False Then
                Select Case MsgBox("Stop current scan & Exit?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm Exit")
                    Case MsgBoxResult.No
                        'Cancel form closure if no confirmation given
                        e.Cancel = True
                        Exit Sub
                    Case Else
                        StopSpiderThread()
                End Select
            End If
        Catch exNoThread As System.Exception
            StopSpiderThread()
        Finally
            ' Save settings
            g_objSettings.SaveXMLSettings()
        End Try

    End Sub

    ''' <summary>
    ''' Three states: registered, trial days left, or expired, which disables the scan controls.
    ''' Only the Load call passes True. Menu calls pass False after their own settings dialog so it
    ''' does not open twice.
    ''' </summary>
    Private Sub CheckRegistrationStatus(ByVal blnDisplayAlert As Boolean)
        If g_objSettings.m_blnRegistered Then
            Me.Text = "SybeFen - SiteScan XP"
            Me.cmbURI.Enabled = True
            Me.spnMaxURLs.Enabled = True
            Me.cmdCheckLinks.Enabled = True
        ElseIf g_objSettings.m_lngTrialDaysRemaining > 0 Then
            Me.Text = "SybeFen - SiteScan XP : (Unregistered - " & CStr(g_objSettings.m_lngTrialDaysRemaining) & " days remaining)"
            Me.cmbURI.Enabled = True
            Me.spnMaxURLs.Enabled = True
            Me.cmdCheckLinks.Enabled = True
        Else
            Me.Text = "SybeFen - SiteScan : (Trial expired - Please Register at www.sybefen.example)"
            Me.cmbURI.Enabled = False
            Me.spnMaxURLs.Enabled = False
            Me.cmdCheckLinks.Enabled = False
            If blnDisplayAlert Then
                MsgBox("Thank you for evaluating SybeFen SiteScan. Your trial period has now expired." & vbCrLf & _
                    "To continue using it, please register at www.sybefen.example", MsgBoxStyle.Information, _
                    "Trial Period Expired")
                ' The title and controls set above are not re-evaluated after this dialog closes
                ' in this call.
                Dim objForm As New frmSettings
                objForm.tgbSettings.SelectedTab = objForm.tabRegister
                objForm.ShowDialog()
            End If
        End If
    End Sub

#End Region

#Region "Initial Load URL Dropdown"

    ''' <summary>
    ''' Replaces the designer items with the saved site list, skipping Nothing entries. The return
    ''' value is never set and callers ignore it.
    ''' </summary>
    Private Function LoadURIDropdown()
        'Load last 20 sites which have been scanned
        Dim strURI As String
        Try
            Me.cmbURI.Items.Clear()
            If IsNothing(g_objSettings.m_strSiteURLs) = False Then
                For Each strURI In g_objSettings.m_strSiteURLs
                    If IsNothing(strURI) = False Then
                        Me.cmbURI.Items.Add(strURI)
                    End If
                Next
            End If

            If g_objSettings.m_strStartURI <> "http://" Or cmbURI.Items.Count <= 0 Then
                cmbURI.Text = g_objSettings.m_strStartURI
            Else
                cmbURI.SelectedIndex = 0
            End If
            ' Selecting all lets typing replace the address.
            cmbURI.SelectAll()
        Catch exUnhandledRuntimeError As System.Exception
            'Do nothing
        End Try
    End Function

#End Region

#Region "Control Event Handlers"

    ''' <summary>
    ''' One button both starts and stops; its text is switched by StartSpiderThread and
    ''' StopSpiderThread. When a scan is running, confirming only stops it and does not start a new
    ''' one.
    ''' </summary>
    Private Sub cmdCheckLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckLinks.Click
        Dim blnOK As Boolean = False
        Try
            If IsNothing(m_objThread) = False Then
                'Confirm stopping of scan & clear spider results
                Select Case MsgBox("Stop the current scan?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm Stop Current Scan")
                    Case MsgBoxResult.No
                        Exit Sub
                    Case Else
                        'Stop current scan
                        StopSpiderThread()
                        Exit Sub
                End Select

                'Start new scan
            ElseIf ValidateSourceURI() Then
                blnOK = ClearSpiderResults()
                If blnOK Then
                    StartSpiderThread()
                End If

            End If
        Catch exThreadNotStarted As System.Exception
            MsgBox("ToDo: Error Handler: " & Err.Description)
        End Try

    End Sub

    Private Sub cmbURI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbURI.KeyPress
        'Raise event when Enter is pressed and "Check Links" button is enabled & visible
        If e.KeyChar <> ChrW(Keys.Enter) Then Exit Sub
        Try
            'If scan in progress then confirm stopping of spider & clear of results
            If IsNothing(m_objThread) = False Then
                'Confirm stop current scan
                Select Case MsgBox("A site scan is already in progress." & vbCrLf & _
                    "Click OK to stop the current scan and start the new one.", vbQuestion + vbOKCancel, "Stop Current Scan")
                    Case MsgBoxResult.Cancel
                        Exit Sub
                    Case Else
                        'Stop current scan
                        StopSpiderThread()
                End Select

            End If

            'If OK then clear spider results and start new scan
            If ValidateSourceURI() Then
                'Clear results and scan new URM
                'Stop current scan if user options
                Dim blnOK As Boolean = ClearSpiderResults()
                If blnOK Then StartSpiderThread()
            End If

        Catch exException As System.Exception
            MsgBox("ToDo Error: " & exException.Message)
        End Try
    End Sub

    Private Sub spnMaxURLs_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spnMaxURLs.ValueChanged

        'Set value of Max URLs setting to this NumericUpDown control
        Try
            If m_blnFormLoading = False Then
                ' Decimal to Int64. The Catch falls back to 100, the designer default.
                g_objSettings.m_lngMaxURLs = Convert.ToInt64(spnMaxURLs.Value)
            End If
        Catch exUnhandledRuntimeError As System.Exception
            g_objSettings.m_lngMaxURLs = 100
            spnMaxURLs.Value = 100
        End Try
    End Sub

#End Region

#Region "Method: ValidateSourceURI()"
    Private Function ValidateSourceURI() As Boolean
        'Validates URI & sets up http:// if not included
        Dim blnIsValidURI As Boolean = True

        'Write default setting val
        g_objSettings.m_strStartURI = Me.cmbURI.Text

        'Fix for not having http:// correctly, so setting the startURI explitic way
        If g_objSettings.m_strStartURI.StartsWith("http://") = False And g_objSettings.m_strStartURI.StartsWith("https://") = False Then
            g_objSettings.m_strStartURI = "http://" & g_objSettings.m_strStartURI
        End If

        'Catch invalid/incomplete URL's 
        Try
            ' The Uri constructor throws UriFormatException for text it cannot parse.
            Dim objURI As New Uri(g_objSettings.m_strStartURI)
        Catch exUnhandledRuntimeError As System.Exception
            'This exception is raised if the Uri object creation fails. For example, if the Uri
            ' doesn't specify a scheme name or if the scheme is not recognized as a registered scheme.
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_InvalidURIFromUser)
            Me.cmbURI.Focus()
            blnIsValidURI = False
            ' Exit Function returns the default False; blnIsValidURI is not the return value.
            Exit Function
        End Try

        Me.cmbURI.Text = g_objSettings.m_strStartURI
        ValidateSourceURI = blnIsValidURI
    End Function

#End Region

#Region "Spidering Related Code"

    ''' <summary>
    ''' The previous page's DOM is gone, so the highlight reference and broken-link keys are reset
    ''' before the new scan.
    ''' </summary>
    Private Sub StartSpiderThread()
        'Create new collection to store list of broken links
        m_colBrokenLinks = Nothing
        m_colBrokenLinks = New Collection

        'Clear old flag for pointer to old DOM element
        m_objOldElement = Nothing

        ' The designer interval is 1000 ms, so the elapsed panel updates once a second.
        tmrElapsed.Enabled = True
        Me.cmdCheckLinks.Text = "STOP Scan"

        'Add URL to front of combobox
        Try
            If g_objSettings.m_blnAutoAddSiteURL Then
                ' Array.IndexOf compares exact, case-sensitive strings. If m_strSiteURLs is
                ' Nothing it throws, and the Catch leaves the URL unadded.
                If Array.IndexOf(g_objSettings.m_strSiteURLs, g_objSettings.m_strStartURI) = (-1) Then
                    ' Grows the array by one. With Length n, the new upper bound is n and the URL
                    ' goes into index n.
                    ReDim Preserve g_objSettings.m_strSiteURLs(g_objSettings.m_strSiteURLs.Length)
                    g_objSettings.m_strSiteURLs(g_objSettings.m_strSiteURLs.Length - 1) = g_objSettings.m_strStartURI
                    LoadURIDropdown()
                End If
            End If
        Catch exException As System.Exception
            'Ignore
        End Try

        'Set persistable setting for last time max URLs box
        Try
            g_objSettings.m_lngMaxURLs = Convert.ToInt64(Me.spnMaxURLs.Value)
        Catch exException As System.Exception
            'Do nothing
        End Try

        m_objThread = New Thread(AddressOf StartSpider)
        m_objThread.Start()
    End Sub

    ''' <summary>
    ''' Entry point of the scan thread.
    ''' </summary>
    Private Sub StartSpider()
        ' Starts the web spider
        Dim uriStart As Uri = New Uri(g_objSettings.m_strStartURI)
        ' Uri.SchemeDelimiter is "://". Port, path and query are dropped.
        m_strBaseURI = uriStart.Scheme & Uri.SchemeDelimiter & uriStart.Host

        'Start IE Win XP control navigation
        ' The browser control and status panels belong to the UI thread, so they are set there.
        Me.Invoke(New MethodInvoker(Sub()
                                        webBrowser.Navigate(g_objSettings.m_strStartURI)

                                        m_dteStartTime = Now()
                                        Me.stbPanelStarted.Text = Format(m_dteStartTime, "dd MMM yyyy HH:mm:ss")
                                        Me.stbPanelElapsed.Text = "00:00:00"
                                    End Sub))

        SpiderURL(g_objSettings.m_strStartURI, m_strBaseURI, g_objSettings.m_lngMaxURLs)

        'Serialise to XML if appropriate option is set
        Try
            If g_objSettings.m_blnAutoSaveResults Then
                ' The folder under StartupPath is not created here. SaveSpiderResults reports a
                ' missing folder itself as 1023, so 1025 covers other failures only.
                Dim strOutputPath As String = Me.GetResultsSavePathFromURL(m_strBaseURI, True)
                Dim strOutputFolder As String = Application.StartupPath & "\Saved Results\"
                SaveSpiderResults(strOutputFolder & strOutputPath)
            End If
        Catch exException As System.Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_ResultsAutoSaveFailed)
        End Try

        ' Clean up listener. Posted to the UI thread, which owns m_objThread and the controls, so
        ' this thread is not aborted by itself and both calls run.
        Me.BeginInvoke(New MethodInvoker(AddressOf StopSpiderThread))
        Me.BeginInvoke(New MethodInvoker(AddressOf StopSpiderThread))
    End Sub

    Public Function StopSpiderThread() As Boolean
        Dim blnThreadAborted As Boolean = True
        Try
            Me.cmdCheckLinks.Text = "Start Scan"
            Me.stbPanelOperation.Text = "Finished Processing"
            tmrElapsed.Enabled = False
            ' Throws when no thread exists, and the Catch then clears the field. Abort on another
            ' thread does not wait for it to end.
            m_objThread.Abort()
            m_objThread = Nothing
        Catch exException As System.Exception
            m_objThread = Nothing
        End Try

        ' Both paths leave m_objThread Nothing, so the result is True.
        If IsNothing(m_objThread) = False Then
            blnThreadAborted = False
        End If

        StopSpiderThread = blnThreadAborted

    End Function

    ''' <summary>
    ''' Blocks the calling thread until WebSpider.Execute returns, so it runs on the scan thread,
    ''' not the UI thread.
    ''' </summary>
    Public Sub SpiderURL(ByVal strURI As String, ByVal strBaseURI As String, ByVal lngMaxURLs As Long)
        ' Collects URL information from the web site
        Dim arlBrokenPages As ArrayList = New ArrayList()
        Dim lngURLsUnprocessed As Integer = 0
        Dim intIndex As Integer = 0
        ' Process each web page.
        Dim searchSpider As WebSpider = New WebSpider(strURI, strBaseURI, lngMaxURLs)
        Dim objPageState As WebPageState
        searchSpider.Execute()

        ' Dump the resulting collection object.
        Dim results As ICollection = searchSpider.WebPages.Values
        For Each objPageState In results
            ' Pages whose processing never started are counted apart and are not treated as
            ' broken.
            If objPageState.ProcessStarted = False Then
                lngURLsUnprocessed += 1
            ElseIf objPageState.ProcessSuccessfull = False Then
                arlBrokenPages.Add(objPageState)
            End If
        Next

        Dim sNewMessage(arlBrokenPages.Count * 3) As String

        For Each objPageState In arlBrokenPages
            intIndex += 1

            sNewMessage(intIndex) = "Uri        : " & objPageState.Uri.AbsoluteUri
            intIndex += 1
            sNewMessage(intIndex) = "Description: " & objPageState.StatusDescription
        Next
    End Sub

    Private Sub tmrElapsed_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrElapsed.Tick
        Dim lngHours As Integer
        Dim lngMins As Integer
        Dim lngSecs As Integer
        ' Start minus now is negative, hence Math.Abs on each part. Only the Hours component is
        ' used, so 3725 seconds shows 01:02:05 and 25 hours shows 01:00:00.
        Dim d As System.TimeSpan = New TimeSpan(m_dteStartTime.Subtract(Now()).Ticks)
        lngHours = Math.Abs(d.Hours)
        lngMins = Math.Abs(d.Minutes)
        lngSecs = Math.Abs(d.Seconds)
        Me.stbPanelElapsed.Text = Format(lngHours, "00") & ":" & Format(lngMins, "00") & ":" & Format(lngSecs, "00")
    End Sub

#End Region

#Region "Scan Results Listview Event Handlers"

    Private Sub lsvLinks_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvLinks.ColumnClick
        Try
            ' Determine whether the column is the same as the last column clicked.
            If e.Column = g_lvwColumnSorter.SortColumn Then
                ' Reverse the current sort direction for this column.
                If g_lvwColumnSorter.Order = SortOrder.Ascending Then
                    g_lvwColumnSorter.Order = SortOrder.Descending
                Else
                    g_lvwColumnSorter.Order = SortOrder.Ascending
                End If
            Else
                ' Set the column number that is to be sorted; default to ascending.
                g_lvwColumnSorter.SortColumn = e.Column
                g_lvwColumnSorter.Order = SortOrder.Ascending
            End If

            ' Perform the sort with these new sort options.
            lsvLinks.ListViewItemSorter = g_lvwColumnSorter
            lsvLinks.Sort()
            lsvLinks.ListViewItemSorter = Nothing

        Catch exException As System.Exception
            'Ignore
        End Try
    End Sub

    Private Sub lsvLinks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvLinks.SelectedIndexChanged
        'Don't fire this event if it was caused by right clicking
        If Control.MouseButtons = MouseButtons.Right Then Exit Sub

        Try
            If lsvLinks.SelectedItems.Count > 0 Then
                ' Cancels any pending load before starting the new one.
                webBrowser.Stop()
                webBrowser.Navigate(lsvLinks.SelectedItems.Item(0).Text)
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub mnuLinkActions_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinkActions.Popup
        If lsvLinks.SelectedItems.Count <= 0 Then
            Me.mnuLinkActionBranchSource.Enabled = False
            Me.mnuLinkActionBranchTarget.Enabled = False
            Me.mnuLinkAnalyseSourcePage.Enabled = False
            Me.mnuLinkAnalyseTargetPage.Enabled = False
        Else
            Me.mnuLinkActionBranchSource.Enabled = True
            Me.mnuLinkActionBranchTarget.Enabled = True
            Me.mnuLinkAnalyseSourcePage.Enabled = True
            Me.mnuLinkAnalyseTargetPage.Enabled = True
        End If
    End Sub

    Private Sub mnuLinkActionBranchSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLinkActionBranchSource.Click
        'Start new scan from source page of selected link
        Dim blnOK As Boolean = False
        Try
            If lsvLinks.SelectedItems.Count > 0 Then
                'Transfer URL of source page from left col of listview to the URI setting
                g_objSettings.m_strStartURI = lsvLinks.SelectedItems.Item(0).SubItems.Item(0).Text
                'Stop current scan if user options
                blnOK = ClearSpiderResults()
                If blnOK Then
                    'Start new scan
                    cmbURI.Text = g_objSettings.m_strStartURI
                    StartSpiderThread()
                End If
            End If
        Catch exException As System.Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_SpiderBranchFailed)
        End Try
    End Sub

    Private Sub mnuLinkActionBranchTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLinkActionBranchTarget.Click
        'Start new scan from target page of selected link
        Dim blnOK As Boolean = False
        Try
            If lsvLinks.SelectedItems.Count > 0 Then
                'Transfer URL of target page from right col of listview to the URI setting
                g_objSettings.m_strStartURI = lsvLinks.SelectedItems.Item(0).SubItems.Item(1).Text

                'Stop current scan if user options
                blnOK = ClearSpiderResults()
                If blnOK Then
                    'Start new scan
                    cmbURI.Text = g_objSettings.m_strStartURI
                    StartSpiderThread()
                End If
            End If
        Catch exException As System.Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_SpiderBranchFailed)
        End Try
    End Sub

    Private Sub mnuLinkAnalyseSourcePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLinkAnalyseSourcePage.Click
        'Navigate to the source URL of this link
        Try
            If lsvLinks.SelectedItems.Count > 0 Then
                webBrowser.Navigate(lsvLinks.SelectedItems.Item(0).SubItems.Item(0).Text)
            End If
        Catch exException As System.Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_AnalyseURLFailed)
        End Try
    End Sub

    Private Sub mnuLinkAnalyseTargetPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLinkAnalyseTargetPage.Click
        'Navigate to the target URL of this link
        Try
            If lsvLinks.SelectedItems.Count > 0 Then
                webBrowser.Navigate(lsvLinks.SelectedItems.Item(0).SubItems.Item(1).Text)
            End If
        Catch exException As System.Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_AnalyseURLFailed)
        End Try
    End Sub

#End Region

    '*****************************************************************************
    ' BROWSER RELATED EVENTS AND CODE
    '*****************************************************************************

#Region "Browser Related Event Handlers & Functions"

#Region "Event Handlers: Page Analysis Treeview"

    ''' <summary>
    ''' The node Tag picks the action. For LINK and IMAGE nodes, Node.Index is the position among
    ''' siblings. It lines up with document.links and document.images only because GetDocumentLinks
    ''' and GetDocumentImages add exactly one child per element, in collection order, under a single
    ''' group node.
    ''' </summary>
    Private Sub trvPageAnalysis_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvPageAnalysis.AfterSelect
        Dim strDocDomainHead As String
        Dim strDocDomain As String
        Dim strDocProtocol As String
        Dim lngCursorLocation As Long = -1
        Dim objCurrentNode As TreeNode
        Dim objCurrentElement As IHTMLElement
        Dim objDoc As New HTMLDocumentClass
        Dim strSelectedTag As String
        Dim strSelectedText As String

        Try
            objDoc = webBrowser.Document

            strDocProtocol = objDoc.protocol.ToUpper
            Select Case strDocProtocol
                Case "HYPERTEXT TRANSFER PROTOCOL"
                    strDocDomainHead = "HTTP://"
                Case "HYPERTEXT TRANSFER PROTOCOL WITH PRIVACY"
                    strDocDomainHead = "HTTPS://"
            End Select

            strDocDomain = objDoc.domain
            strDocDomain = LCase(strDocDomainHead & strDocDomain)

            objCurrentNode = e.Node
            strSelectedTag = objCurrentNode.Tag
            strSelectedText = objCurrentNode.Text

            Select Case strSelectedTag
                Case "LINK"
                    'Highlight selected link in the IE browser control
                    Try
                        'Reset style of old element if it exists
                        If IsNothing(Me.m_objOldElement) = False Then
                            ' Assigning outerHTML replaces the highlighted node with a fresh copy
                            ' of its pre-highlight markup, and the styled object leaves the
                            ' document. This must run before the lookup below so that the index is
                            ' read against the restored page.
                            Me.m_objOldElement.outerHTML = Me.m_strOldElementBorder
                        End If

                        'Grab reference to Document Object in the Browser
                        objCurrentElement = webBrowser.Document.links(objCurrentNode.Index)
                        Me.m_objOldElement = webBrowser.Document.links(objCurrentNode.Index)
                        ' Captured before any style is applied, so it holds the unhighlighted
                        ' markup used for the restore.
                        Me.m_strOldElementBorder = Me.m_objOldElement.outerHTML

                        'Scroll to node in txtBrowserSource
                        If lngCursorLocation = -1 Then
                            ' Find returns -1 when there is no match. On a match it selects the
                            ' text and scrolls to it; HideSelection is False, so the selection
                            ' stays visible.
                            lngCursorLocation = txtBrowserSource.Find(objCurrentElement.outerHTML, RichTextBoxFinds.MatchCase)
                        End If
                        If lngCursorLocation = -1 Then
                            lngCursorLocation = txtBrowserSource.Find( _
                                Replace(objCurrentElement.outerHTML, strDocDomain, ""), _
                                RichTextBoxFinds.MatchCase)
                        End If
                        If lngCursorLocation = -1 Then
                            lngCursorLocation = txtBrowserSource.Find( _
                                Replace(objCurrentElement.outerHTML, strDocDomain & "/", ""), _
                                RichTextBoxFinds.MatchCase)
                        End If

                        objCurrentElement.style.margin = "1px"
                        objCurrentElement.style.padding = "1px"
                        objCurrentElement.style.border = "1px solid " & g_objSettings.m_strColorLinkHighlight
                        objCurrentElement.style.backgroundColor = g_objSettings.m_strColorLinkHighlight
                        objCurrentElement.scrollIntoView()

                    Catch exException As System.Exception
                        ' Forget the old element on any failure, so the next selection does not
                        ' write stale markup over the page.
                        Me.m_objOldElement = Nothing
                        Exit Sub
                    End Try

                ' HREF and SRC nodes hold the full address as their text, so selecting one loads
                ' it into the preview.
                Case "HREF"
                    ' HREF - URL Destination
                    Try
                        Dim href As String = objCurrentNode.Text
                        Me.webBrowser.Navigate(href)

                    Catch exException As System.Exception
                    End Try

                Case "IMAGE"
                    'Highlight selected image in the IE browser control
                    Try
                        'Reset style of old element if it exists
                        If IsNothing(Me.m_objOldElement) = False Then
                            Me.m_objOldElement.outerHTML = Me.m_strOldElementBorder
                        End If

                        'Grab reference to Document Object in the Browser
                        objCurrentElement = webBrowser.Document.images(objCurrentNode.Index)
                        Me.m_objOldElement = webBrowser.Document.images(objCurrentNode.Index)
                        Me.m_strOldElementBorder = Me.m_objOldElement.outerHTML

                        'Scroll to node in txtBrowserSource
                        If lngCursorLocation = -1 Then
                            lngCursorLocation = txtBrowserSource.Find(objCurrentElement.outerHTML, RichTextBoxFinds.MatchCase)
                        End If
                        If lngCursorLocation = -1 Then
                            lngCursorLocation = txtBrowserSource.Find( _
                                Replace(objCurrentElement.outerHTML, strDocDomain, ""), _
                                RichTextBoxFinds.MatchCase)
                        End If
                        If lngCursorLocation = -1 Then
                            lngCursorLocation = txtBrowserSource.Find( _
                                Replace(objCurrentElement.outerHTML, strDocDomain & "/", ""), _
                                RichTextBoxFinds.MatchCase)
                        End If

                        objCurrentElement.style.margin = "1px"
                        objCurrentElement.style.padding = "1px"
                        objCurrentElement.style.border = "1px solid " & g_objSettings.m_strColorImageHighlight
                        objCurrentElement.style.backgroundColor = g_objSettings.m_strColorImageHighlight
                        objCurrentElement.scrollIntoView()

                    Catch exException As System.Exception
                        Me.m_objOldElement = Nothing
                        Exit Sub
                    End Try

                Case "SRC"
                    ' SRC - Image source
                    Try
                        Dim href As String = objCurrentNode.Text
                        Me.webBrowser.Navigate(href)

                    Catch exException As System.Exception
                    End Try

                ' Script nodes only scroll the source view; the page is not highlighted and the
                ' stored element is kept.
                Case "SCRIPT"
                    Try
                        'Grab reference to Document Object in the Browser
                        objCurrentElement = webBrowser.Document.Scripts(objCurrentNode.Index)

                        'Scroll to node in txtBrowserSource
                        If lngCursorLocation = -1 Then
                            lngCursorLocation = txtBrowserSource.Find(objCurrentElement.outerHTML, RichTextBoxFinds.MatchCase)
                        End If
                        If lngCursorLocation = -1 Then
                            lngCursorLocation = txtBrowserSource.Find( _
                                Replace(objCurrentElement.outerHTML, strDocDomain, ""), _
                                RichTextBoxFinds.MatchCase)
                        End If
                        If lngCursorLocation = -1 Then
                            lngCursorLocation = txtBrowserSource.Find( _
                                Replace(objCurrentElement.outerHTML, strDocDomain & "/", ""), _
                                RichTextBoxFinds.MatchCase)
                        End If
                    Catch exException As System.Exception
                    End Try
            End Select
        Catch exFailIEControl As System.Exception
        End Try

    End Sub

#End Region

#Region "Event Handlers: Preview & Source Code tabs & IE Control"
    ''' <summary>
    ''' Rebuilds the page tree for every completed document, including the about:blank load from
    ''' ClearSpiderResults. Group nodes carry GROUP_ tags that AfterSelect ignores.
    ''' </summary>
    Private Sub webBrowser_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles webBrowser.DocumentComplete
        Dim objDoc As New HTMLDocumentClass
        Try
            lblBrowserStatus.Text = "Document complete "
            objDoc = webBrowser.Document

            ' The source shown is MSHTML's serialisation of the live DOM rather than the bytes
            ' sent by the server. That is why searching it for an element's outerHTML can succeed.
            txtBrowserSource.Text = _
                objDoc.documentElement.outerHTML

            Dim ndeRootNode As TreeNode

            'Analyse Document
            trvPageAnalysis.Nodes.Clear()
            ndeRootNode = trvPageAnalysis.Nodes.Add(objDoc.title)
            ndeRootNode.Tag = "GROUP_DOCUMENT"

            'Load all doc links to treeview
            GetDocumentLinks(ndeRootNode)

            'Load all doc images to treeview
            GetDocumentImages(ndeRootNode)

            trvPageAnalysis.Nodes(0).Expand()

        Catch exException As System.Exception
            'Ignore
        End Try

    End Sub

    Private Sub webBrowser_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles webBrowser.BeforeNavigate2
        lblBrowserStatus.Text = "Connecting to site... "
    End Sub

    Private Sub webBrowser_NavigateComplete2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles webBrowser.NavigateComplete2
        lblBrowserStatus.Text = "Loading document..."
    End Sub

    ''' <summary>
    ''' Name fallback: innerText, title, alt, the first child's title, alt or src, the child's
    ''' background image, then a placeholder. Each step sits in its own Try because late-bound
    ''' members may be missing.
    ''' </summary>
    Private Sub GetDocumentLinks(ByVal ndeRootNode As TreeNode)
        Dim ndeHrefNode As TreeNode
        Dim ndeGroupLinks As TreeNode
        Dim objDoc As New HTMLDocumentClass
        Dim ndeLinkNode As TreeNode
        objDoc = webBrowser.Document

        'Add this to the treeview
        Dim objElement As IHTMLElement
        'Loop the collection
        Dim objLinks As IHTMLElementCollection = objDoc.links

        ndeGroupLinks = ndeRootNode.Nodes.Add("Hyperlinks (" & CStr(objLinks.length) & ")")
        ndeGroupLinks.Tag = "GROUP_LINKS"

        For Each objElement In objLinks
            Dim strName As String
            Try
                strName = objElement.innerText
            Catch exIgnore As System.Exception
            End Try

            Try
                'Load anchor title if HREF text not found
                If IsNothing(strName) And IsNothing(objElement.title) = False Then
                    strName = objElement.title
                End If
            Catch exIgnore As System.Exception
            End Try

            Try
                'Load anchor alt tag if HREF text not found
                If IsNothing(strName) Then
                    strName = CObj(objElement).alt
                End If
            Catch exIgnore As System.Exception
            End Try

            Try
                'Load anchor child title tag if anchor title not found
                If IsNothing(strName) Then
                    strName = objElement.children(0).title
                End If
            Catch exIgnore As System.Exception
            End Try

            Try
                'Load anchor child alt tag if anchor alt not found (not fully covered by obj.alt above)
                If IsNothing(strName) Then
                    strName = objElement.children(0).alt
                End If
            Catch exIgnore As System.Exception
            End Try

            Try
                'Load anchor child source tag if anchor alt not found
                If IsNothing(strName) Then
                    strName = objElement.children(0).src
                End If
            Catch exIgnore As System.Exception
            End Try

            Try
                'Load anchor child background image if anchor alt not found
                If IsNothing(strName) Then
                    strName = objElement.children(0).style.backgroundImage
                End If
            Catch exIgnore As System.Exception
            End Try

            Try
                If IsNothing(strName) Or Trim(strName) = "" Then
                    strName = "[No link text found]"
                End If
            Catch exIgnore As System.Exception
            End Try

            ndeLinkNode = ndeGroupLinks.Nodes.Add(strName)

            'Apply a special image to the page if the href is broken
            Try
                ' Collection.Item throws when the key is absent, which selects the normal image in
                ' the Catch. Keys are the TargetURL text and are compared case-insensitively with
                ' the href that MSHTML reports.
                Dim strBrokenLink As String = CStr(m_colBrokenLinks.Item(CObj(objElement).href))
                ndeLinkNode.ImageIndex = 1
                ndeLinkNode.SelectedImageIndex = 1
            Catch exException As System.Exception
                ' Image 0 marks a link not found in the broken set, image 1 a broken link, and
                ' image 2 the address child node.
                ndeLinkNode.ImageIndex = 0
                ndeLinkNode.SelectedImageIndex = 0
            End Try

            ndeLinkNode.Tag = "LINK"

            ' Add URL of link into hyperlinks node - make this a default index for later
            ndeHrefNode = ndeLinkNode.Nodes.Add(CObj(objElement).href)
            ndeHrefNode.ImageIndex = 2
            ndeHrefNode.SelectedImageIndex = 2
            ndeHrefNode.Tag = "HREF"

            ndeGroupLinks.Expand()
        Next
    End Sub

    Private Sub GetDocumentImages(ByVal ndeRootNode As TreeNode)
        Dim ndeImgSrcNode As TreeNode
        Dim ndeGroupImages As TreeNode
        Dim objDoc As New HTMLDocumentClass
        Dim ndeImgNode As TreeNode

        objDoc = webBrowser.Document

        'Add this to the treeview
        Dim objImage As HTMLImgClass
        'Loop the collection
        Dim objImages As IHTMLElementCollection = _
            objDoc.images

        ndeGroupImages = ndeRootNode.Nodes.Add("Images (" & CStr(objImages.length) & ")")
        ndeGroupImages.Expand()
        ndeGroupImages.Tag = "GROUP_IMAGES"

        For Each objImage In objImages
            Dim strName As String

            'Load image alt tag
            Try
                strName = objImage.alt
            Catch exIgnore As System.Exception
            End Try

            Try
                'Load image title if alt tag not found
                If (IsNothing(strName) Or strName = "") And IsNothing(objImage.title) = False Then
                    strName = objImage.title
                End If
            Catch exIgnore As System.Exception
            End Try

            Try
                'Parse alt tag for friendly name
                If IsNothing(strName) Or Trim(strName) = "" Then
                    strName = "[No image alt found]"
                End If
            Catch exIgnore As System.Exception
            End Try

            ndeImgNode = ndeGroupImages.Nodes.Add(strName)
            ndeImgNode.ImageIndex = 3
            ndeImgNode.SelectedImageIndex = 3
            ndeImgNode.Tag = "IMAGE"

            ndeImgSrcNode = ndeImgNode.Nodes.Add(objImage.src)
            ndeImgSrcNode.ImageIndex = 2
            ndeImgSrcNode.SelectedImageIndex = 2
            ndeImgSrcNode.Tag = "SRC"

        Next
    End Sub

    Private Sub GetDocumentScripts(ByVal ndeRootNode As TreeNode)
        Dim ndeScriptNode As TreeNode
        Dim ndeGroupScripts As TreeNode
        Dim objDoc As New HTMLDocumentClass

        objDoc = webBrowser.Document

        'Add this to the treeview
        Dim objScript As HTMLScriptElementClass
        'Loop the collection
        Dim objScripts As IHTMLElementCollection = _
            objDoc.scripts

        ndeGroupScripts = ndeRootNode.Nodes.Add("Scripts (" & CStr(objScripts.length) & ")")
        ndeGroupScripts.Expand()
        ndeGroupScripts.Tag = "GROUP_SCRIPTS"

        For Each objScript In objScripts
            Dim strName As String

            Try
                'Load script source if no name found
                If (IsNothing(strName) Or strName = "") And IsNothing(objScript.src) = False Then
                    strName = objScript.src
                End If
            Catch exIgnore As System.Exception
            End Try

            ndeScriptNode = ndeGroupScripts.Nodes.Add(strName)
            ndeScriptNode.ImageIndex = 2
            ndeScriptNode.SelectedImageIndex = 2
            ndeScriptNode.Tag = "SCRIPT"
        Next
    End Sub

#End Region

#Region "Event Handlers: Preview/Source Code Toolbar"


    Private Sub cmdBrowserBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserBack.Click
        Try
            webBrowser.GoBack()
        Catch exException As System.Exception
            'Do nothing
        End Try
    End Sub

    Private Sub cmdBrowserForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserForward.Click
        Try
            webBrowser.GoForward()
        Catch exException As System.Exception
            'Do nothing
        End Try
    End Sub

    Private Sub cmdBrowserRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserRefresh.Click
        Try
            webBrowser.Refresh2()
        Catch exException As System.Exception
            'Do nothing
        End Try
    End Sub

    Private Sub cmdBrowserStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserStop.Click

        Try
            webBrowser.Stop()
        Catch exException As System.Exception
            'Do nothing
        End Try

    End Sub

    Private Sub cmdBrowserPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserPreview.Click
        'Bring browser preview to top
        Me.webBrowser.BringToFront()
    End Sub

    Private Sub cmdBrowserSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserSource.Click
        'Bring source code text box to top
        Me.txtBrowserSource.BringToFront()
    End Sub

    Private Sub cmdBrowserFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserFileSave.Click

        Dim intReply As Integer
        Dim objStreamWriter As StreamWriter
        Dim strOutputFile As String

        With dlgFileSave
            .Filter = "HTML Files (*.htm)|*.htm;*.html|Text File (*.txt)|*.txt|All Files (*.*)|*.*"
            .Title = "Save Source Code"
            .InitialDirectory = g_objSettings.m_strSaveSourcePath
            .FileName = ""
            intReply = .ShowDialog()
            If intReply <> DialogResult.OK Then
                Exit Sub
            Else
                strOutputFile = .FileName
                Try
                    ' StreamWriter overwrites an existing file and writes UTF-8. The Finally
                    ' closes it even when Write fails.
                    objStreamWriter = New StreamWriter(strOutputFile)
                    objStreamWriter.Write(Me.txtBrowserSource.Text)
                Catch exException As System.Exception
                    clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_WriteToDiskFailed)
                Finally
                    If Not objStreamWriter Is Nothing Then objStreamWriter.Close()
                End Try
            End If
        End With

    End Sub

#End Region


#End Region

#Region "Method: Load Results"

    Private Function GetResultsSavePathFromURL(ByVal strURL As String, ByVal blnAppendDate As Boolean) As String
        Dim strDatePart As String
        Dim strUrlPart As String

        'Strip http:// and replace "." with "-"
        Try
            strUrlPart = strURL.Replace("https://", "")
            strUrlPart = strUrlPart.Replace("http://", "")
            strUrlPart = strUrlPart.Replace("/", "")
            strUrlPart = strUrlPart.Replace(".", "-")
        Catch exUnhandledRuntimeError As System.Exception
            ' Reached when strURL is Nothing, as when saving before any scan or load.
            strUrlPart = "ScanResults"
        End Try

        'Build final save file name
        If blnAppendDate = True Then
            strDatePart = Format(Now(), "yyyyMMdd_HHmm")
            strUrlPart = strUrlPart & "_" & strDatePart
        End If
        strUrlPart = strUrlPart & ".xml"

        'Return value
        GetResultsSavePathFromURL = strUrlPart
    End Function

    ' Function to save the scan results as an XML file
    Public Function SaveSpiderResults(ByVal strFilePath As String) As Boolean
        ' Create an instance of XmlTextWriter to write text to a file.
        Dim m_Writer As XmlTextWriter
        ' With a Nothing encoding, XmlTextWriter writes UTF-8 and leaves the encoding attribute
        ' out of the XML declaration.
        Dim m_Encoding As System.Text.Encoding = Nothing
        Dim lngResultCounter As Long = 0

        Try

            ' Creates or overwrites the file. A missing folder throws here, is reported as 1023,
            ' and leaves m_Writer Nothing for the Close below.
            m_Writer = New XmlTextWriter(strFilePath, m_Encoding)
            m_Writer.WriteStartDocument()

            ' Layout is Results, then StartURI, BaseURI and one Result per list row. Each Result
            ' holds five elements in column order, ending with ResponseText, which
            ' LoadSpiderResults depends on.
            m_Writer.WriteStartElement("Results") ' root element
            ' Write start URI
            m_Writer.WriteStartElement("StartURI")
            m_Writer.WriteString(g_objSettings.m_strStartURI)
            m_Writer.WriteEndElement()

            ' Write base URI
            m_Writer.WriteStartElement("BaseURI")
            ' A Nothing value writes an empty <BaseURI />, which LoadSpiderResults skips, leaving
            ' m_strBaseURI unchanged.
            m_Writer.WriteString(m_strBaseURI)
            m_Writer.WriteEndElement()

            Dim li As ListViewItem

            'Write out one XML entry for each scan result found
            For Each li In Me.lsvLinks.Items

                'Write <Result>
                m_Writer.WriteStartElement("Result")

                'Write source ULR
                m_Writer.WriteStartElement("SourceURL")
                m_Writer.WriteString(li.SubItems(0).Text)
                m_Writer.WriteEndElement()

                'Write target URL
                m_Writer.WriteStartElement("TargetURL")
                m_Writer.WriteString(li.SubItems(1).Text)
                m_Writer.WriteEndElement()

                'Write respone time
                m_Writer.WriteStartElement("ResponseTime")
                m_Writer.WriteString(li.SubItems(2).Text)
                m_Writer.WriteEndElement()

                'Write response code
                m_Writer.WriteStartElement("ResponseCode")
                m_Writer.WriteString(li.SubItems(3).Text)
                m_Writer.WriteEndElement()

                'Write response text
                m_Writer.WriteStartElement("ResponseText")
                m_Writer.WriteString(li.SubItems(4).Text)
                m_Writer.WriteEndElement()

                'End </Result> element
                m_Writer.WriteEndElement()

                lngResultCounter += 1
            Next

            ' End </Results> element
            m_Writer.WriteEndElement()

            m_Writer.WriteEndDocument()
            m_Writer.Flush()

        Catch exException As System.Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_ResultsXMLSaveFailed)
        End Try

        Try
            ' Kept in its own Try because m_Writer is Nothing when the constructor failed.
            m_Writer.Close()
        Catch exException As System.Exception
            'Ignore errors exporting file
        End Try

    End Function

#End Region

#Region "Menu Event Handlers"

#Region "File Menu"

    Private Sub mnuFileExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
        Application.Exit()
    End Sub

    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        ' Clear results (includes confirmation check)
        Try
            ' The result is ignored, so the address is reset even when the user cancels the clear.
            ClearSpiderResults()
            cmbURI.Text = "http://"
            cmbURI.Focus()
            'Sets carat to correct position
            Me.cmbURI.Select(cmbURI.Text.Length, 0)
        Catch exUnhandledRuntimeError As System.Exception
            'Do nothing
        End Try

    End Sub

#End Region

#Region "Edit Menu"

    Private Sub mnuEditPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPreferences.Click
        'Invoke Settings window
        Dim objForm As New frmSettings
        objForm.ShowDialog()
        ' Re-evaluates title and controls after the dialog may have changed registration.
        CheckRegistrationStatus(False)
    End Sub

#End Region

#Region "Help Menu"

    Private Sub mnuHelpRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpRegister.Click
        'Invoke Settings window
        Dim objForm As New frmSettings
        objForm.tgbSettings.SelectedTab = objForm.tabRegister
        objForm.ShowDialog()
        CheckRegistrationStatus(False)
    End Sub

#End Region

#Region "Method: Clear Existing Spider Results"

    ''' <summary>
    ''' Returns False only when the user cancels. A running scan is stopped first; otherwise the
    ''' user is asked only when results exist.
    ''' </summary>
    Private Function ClearSpiderResults() As Boolean
        'ClearSpiderResults() clears old results & stops any running spider
        Dim blnOK As Boolean = False

        'Confirm previous results cleared
        If IsNothing(m_objThread) = False Then
            Select Case MsgBox("A site scan is already in progress." & vbCrLf & _
                "Click OK to stop the current scan and clear existing results.", _
                vbQuestion + vbOKCancel, "Stop Scan & Clear Results?")
                Case MsgBoxResult.Cancel
                    Exit Function
                Case Else
                    StopSpiderThread()
            End Select
        Else
            'Confirm clear results if results already exist
            If lsvLinks.Items.Count > 0 Then
                Select Case MsgBox("Clear existing results?", vbQuestion + vbOKCancel, _
                    "Clear Results?")
                    Case MsgBoxResult.Cancel
                        Exit Function
                End Select
            End If
        End If

        ' Create new collection to store list of broken links
        m_colBrokenLinks = Nothing
        m_colBrokenLinks = New Collection

        'Clear result listview
        lsvLinks.Items.Clear()

        'Clear browser preview window
        webBrowser.Navigate2("about:blank")

        ClearSpiderResults = True
    End Function

#End Region

    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        'Save current scan resutls to an XML file
        Dim intReply As Integer
        Dim strOutputFile As String = ""

        Try
            ' Without a scan or loaded results, m_strBaseURI is Nothing and the suggested name is
            ' ScanResults.xml.
            strOutputFile = GetResultsSavePathFromURL(m_strBaseURI, False)

            With dlgFileSave
                .Filter = "Scan Results (*.xml)|*.xml|All Files (*.*)|*.*"
                .InitialDirectory = g_objSettings.m_strSaveResultsPath
                .FileName = strOutputFile
                .Title = "Save Scan Results"
                intReply = .ShowDialog()
                If intReply <> DialogResult.OK Then
                    Exit Sub
                Else
                    strOutputFile = .FileName
                    ' SaveSpiderResults reports its own failures, so the Catch here covers dialog
                    ' failures.
                    SaveSpiderResults(strOutputFile)
                End If
            End With
        Catch exFileProblem As System.Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_ResultsXMLSaveFailed)
        End Try

    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
        Try
            ' The help path comes from the designer's fixed install location, and a missing file
            ' is ignored.
            Help.ShowHelp(Me, Me.hlpHelp.HelpNamespace)
        Catch exException As System.Exception
            'Do not report error if help not found
        End Try
    End Sub

    Private Sub mnuHelpWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpWeb.Click
        Try
            System.Diagnostics.Process.Start("http://www.sybefen.example/")
        Catch exException As System.Exception
            'Do not report error if website cannot be opened
        End Try
    End Sub

#Region "Load Previous Results"

    Private Sub mnuFileLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileLoad.Click
        'Load a set of scan results from a previously saved XML file
        Dim blnOK As Boolean = False
        Dim intReply As Integer
        Dim strInputFile As String

        Try
            'Clear existing results first
            blnOK = ClearSpiderResults()
            If blnOK = False Then Exit Sub

            With dlgFileOpen
                .Filter = "Scan Results|*.xml|All Files|*.*"
                .InitialDirectory = g_objSettings.m_strSaveResultsPath
                intReply = .ShowDialog()
                If intReply <> DialogResult.OK Then
                    Exit Sub
                Else
                    'Attempt to preview selected XML file
                    strInputFile = .FileName
                    LoadSpiderResults(strInputFile)
                End If
            End With
        Catch exUnhandledRuntimeError As System.Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_ResultsXMLLoadFailed)
        End Try
    End Sub

    Public Function LoadSpiderResults(ByVal strFilePath As String) As Boolean
        'Load results from XML file into the results listview control
        Dim intLinkStatus As Integer
        Dim objCurrentItem As ListViewItem

        'Variables required to store each result during XML serialisation
        Dim strTagName As String
        Dim strSourceURL As String = ""
        Dim strTargetURL As String = ""
        Dim strResponseTime As String = ""
        Dim strResponseCode As String = ""
        Dim strResponseText As String = ""
        Dim objXtReader As XmlTextReader

        objXtReader = New XmlTextReader(strFilePath)
        ' With no resolver, DTDs and external entity references in the file are not fetched.
        objXtReader.XmlResolver = Nothing

        Try
            While objXtReader.Read()
                If objXtReader.NodeType = XmlNodeType.Element Then
                    ' Tag names are compared in upper case, so element names match regardless of case.
                    strTagName = UCase(objXtReader.Name)

                    ' Container elements and self-closing elements are skipped. For any other element,
                    ' the reader moves one node further and takes that node's Value, which is normally
                    ' the element text.
                    If objXtReader.IsEmptyElement = False And _
                        UCase(objXtReader.Name) <> UCase("Results") And _
                        UCase(objXtReader.Name) <> UCase("Result") Then
                        objXtReader.Read()

                        If strTagName = UCase("StartURI") Then
                            g_objSettings.m_strStartURI = objXtReader.Value
                            cmbURI.Text = g_objSettings.m_strStartURI
                        End If

                        If strTagName = UCase("BaseURI") Then
                            m_strBaseURI = objXtReader.Value
                        End If

                        If strTagName = UCase("SourceURL") Then
                            strSourceURL = objXtReader.Value
                        End If
                        If strTagName = UCase("TargetURL") Then
                            strTargetURL = objXtReader.Value
                        End If
                        If strTagName = UCase("ResponseTime") Then
                            strResponseTime = objXtReader.Value
                        End If
                        If strTagName = UCase("ResponseCode") Then
                            strResponseCode = objXtReader.Value
                        End If
                        If strTagName = UCase("ResponseText") Then
                            strResponseText = objXtReader.Value
                        End If

                        ' A row is added only when ResponseText is read, so the other four fields must
                        ' come before it within each Result. An empty <ResponseText/> is skipped
                        ' above, so no row is added and that record's fields carry into the next one.
                        If strTagName = UCase("ResponseText") Then
                            'This is last value to run of this result record
                            'Now add to listbox

                            Select Case UCase(strResponseCode)
                                ' Only "OK", compared case-insensitively, counts as working. Any other
                                ' text, including an empty code, marks the link broken and uses image
                                ' 1.
                                Case "OK"
                                    intLinkStatus = 0
                                Case Else
                                    intLinkStatus = 1
                                    ' Collection keys must be unique and are compared
                                    ' case-insensitively, so repeated targets are added once.
                                    If Not m_colBrokenLinks.Contains(strTargetURL) Then
                                        m_colBrokenLinks.Add(strTargetURL, strTargetURL, Nothing, Nothing)
                                    End If
                            End Select

                            objCurrentItem = lsvLinks.Items.Add(strSourceURL, intLinkStatus)

                            objCurrentItem.SubItems.Add(strTargetURL)
                            objCurrentItem.SubItems.Add(strResponseTime)
                            objCurrentItem.SubItems.Add(strResponseCode)
                            objCurrentItem.SubItems.Add(strResponseText)

                            ' Reset after each row so a field missing from the next record comes out
                            ' empty rather than repeated.
                            strSourceURL = ""
                            strTargetURL = ""
                            strResponseTime = ""
                            strResponseCode = ""
                            strResponseText = ""
                        End If

                    End If
                End If
            End While
        Finally
            ' Malformed XML throws out of Read to the caller, and rows already added stay in the list.
            ' The file is closed on that path too.
            objXtReader.Close()
        End Try

    End Function

#End Region

#End Region

End Class
