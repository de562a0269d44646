Option Explicit On

Imports System.Threading

''' <summary>
''' Runs crawler callbacks on the thread that owns the form set through SetGUIReference, which must
''' be called before any callback arrives.
''' </summary>
Module mdlEvents

    Delegate Sub PageProcessedDelegate(ByVal objPageState As Object)
    Private m_GUI As frmMain

    ''' <summary>
    ''' Keyed by URL, so each broken URL is stored once.
    ''' </summary>
    Public m_colBrokenLinks As New Collection

    Public Sub SetGUIReference(ByVal objForm As frmMain)
        m_GUI = objForm
    End Sub

    Public Sub PageProcessing_A(ByVal objPageState As Object)
        'Access has to be done through a trampoline proc, because it
        ' does cross-thread control access.

        PageProcessing_B( _
            AddressOf PageProcessing_C, _
            objPageState)

    End Sub

    Private Sub PageProcessing_B( _
        ByVal DelegatedProcedure As PageProcessedDelegate, _
        ByVal objObject As Object _
    )
        'Trampoline Procedure class defined FullyQualifiedName of the object that owns
        ' the procedure that does control access.

        m_GUI.lsvLinks.Invoke(DelegatedProcedure, DirectCast(objObject, Object()))
    End Sub

    Private Sub PageProcessing_C(ByVal objPageState As Object)
        'This calls a procedure that accesses the contols.

        Dim oPage As WebPage

        oPage = CType(objPageState(0), WebPage)

        m_GUI.stbPanelOperation.Text = "Processing URL: " + oPage.Url
        ' Lets the status bar repaint before control returns to the crawler.
        Application.DoEvents()
    End Sub

    Public Sub PageProcessed_A(ByVal objPageState As Object)
        'Access has to be done through a trampoline proc, because it
        ' does cross-thread control access.

        Try
            PageProcessed_B( _
                AddressOf PageProcessed_C, _
                objPageState)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub PageProcessed_B( _
        ByVal DelegatedProcedure As PageProcessedDelegate, _
        ByVal objObject As Object _
    )
        'Trampoline Procedure class defined FullyQualifiedName of the object that owns
        ' the procedure that does control access.
        Try
            m_GUI.lsvLinks.Invoke(DelegatedProcedure, DirectCast(objObject, Object()))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PageProcessed_C(ByVal objPageState As Object)
        Try
            'This calls a procedure that accesses the contols.
            'Add the linkcheck result to the listview

            Dim lngReturn As Long
            Dim itmNew As ListViewItem
            Dim oImageIndex As Integer
            Dim oPage As WebPage = CType(objPageState(0), WebPage)

            'Setup the appropriate image index based on the status code
            Select Case oPage.PageStatusCode
                Case "OK"
                    oImageIndex = 0
                Case Else
                    oImageIndex = 1
                    ' Keys are compared case-insensitively, so an address differing only in case
                    ' may already be there.
                    If Not m_colBrokenLinks.Contains(oPage.Url) Then m_colBrokenLinks.Add(oPage.Url, oPage.Url)
                    ' Image 1 marks the page that holds the broken link, not the link node itself.
                    SetTreeviewIconByText(m_GUI.trvPageAnalysis.Nodes, oPage.Url, 1)
                    If mdlGlobal.g_objSettings.m_blnBeepOnBrokenLink Then
                        Beep()
                    End If
            End Select

            itmNew = m_GUI.lsvLinks.Items.Add(NothingToDash(oPage.BaseUrl), oImageIndex)
            itmNew.SubItems.Add(NothingToDash(oPage.Url))
            itmNew.SubItems.Add(NothingToDash(Format(oPage.ElapsedTime.totalseconds, "#,#0.0")))
            itmNew.SubItems.Add(NothingToDash(oPage.PageStatusCode))
            itmNew.SubItems.Add(NothingToDash(oPage.PageStatus))
            ' Counts the current page as one more, e.g. 10 processed and 5 pending give a maximum
            ' of 16; past MaxLinks the bar is capped there.
            If oPage.LinksPending <= oPage.MaxLinks Then
                m_GUI.prbProgress.Maximum = CInt(oPage.LinksProcessed + oPage.LinksPending + 1)
            Else
                m_GUI.prbProgress.Maximum = CInt(oPage.MaxLinks)
            End If
            m_GUI.prbProgress.Value = CInt(oPage.LinksProcessed)

            m_GUI.stbPanelBroken.Text = "Errors: " & oPage.LinksBroken
            ' With the same numbers this reads "Link 11 of 16" followed by MaxLinks in brackets.
            m_GUI.stbPanelProgress.Text = "Link " & oPage.LinksProcessed + 1 & " of " & oPage.LinksProcessed + oPage.LinksPending + 1 & " (" & oPage.MaxLinks & ")"

            If oPage.PageStatusCode = "ERR_NETWORK" And mdlGlobal.g_objSettings.m_blnPauseScanOnNetworkError And Not mdlGlobal.g_blnStopScan Then
                ' Retry just lets the scan continue.
                lngReturn = MsgBox("Your connection to the Internet was lost." & vbCrLf & vbCrLf & "SiteScan has paused to prevent multiple erroneous errors being reports." & vbCrLf & "Please check your Internet connection is available and click retry to resume the scan." & vbCrLf & vbCrLf & "Click Cancel if you wish to abort the scan.", MsgBoxStyle.RetryCancel + MsgBoxStyle.Exclamation, "Scan Paused - Internet Access Lost")
                If lngReturn = MsgBoxResult.Cancel Then
                    m_GUI.StopSpiderThread()
                End If
            End If

            If oPage.PageStatusCode = "ERR_NETWORK" And mdlGlobal.g_objSettings.m_blnRetryScanOnNetworkError And Not mdlGlobal.g_blnStopScan Then
                ' Runs inside Invoke, so both the UI and the crawler thread wait the full 10
                ' seconds.
                Thread.Sleep(10000)
            End If

            Application.DoEvents()
        Catch ex As Exception
            ' Failures only reach the console, and the list row may be left partly filled.
            Console.Write("PageProcessed_C:" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing or an empty string becomes "-", and so does a value whose comparison throws.
    ''' </summary>
    Public Function NothingToDash(ByVal strValue As Object) As String
        Dim strReturn As String = CStr(strValue)
        Try
            If IsNothing(strValue) Or strValue = "" Then
                strReturn = "-"
            End If
        Catch ex As Exception
            strReturn = "-"
        End Try
        Return strReturn
    End Function

    ''' <summary>
    ''' Searches every level, case-insensitively, only among nodes tagged "HREF", and relies on each
    ''' such node having a parent.
    ''' </summary>
    Private Sub SetTreeviewIconByText(ByVal colNodesCollection As TreeNodeCollection, ByVal strMatchText As String, ByVal lngImageIndex As Long)
        Dim objNode As TreeNode
        For Each objNode In colNodesCollection
            If objNode.Tag = "HREF" Then
                If objNode.Text.ToUpper = strMatchText.ToUpper Then
                    objNode.Parent.ImageIndex = CInt(lngImageIndex)
                    objNode.Parent.SelectedImageIndex = CInt(lngImageIndex)
                End If
            End If
            If objNode.Nodes.Count > 0 Then
                SetTreeviewIconByText(objNode.Nodes, strMatchText, lngImageIndex)
            End If
        Next
    End Sub

End Module
