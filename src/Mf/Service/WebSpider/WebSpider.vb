Imports System
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

Namespace Mf.Service.WebSpider
''' <summary>
''' Crawls a site from its start page: every address found is fetched once through
''' IWebPageProcessor, and each fetch is reported to the form through mdlEvents.
''' Only pages of the start site with a listed extension (or none) are read for links.
''' </summary>
Public Class WebSpider

    Private m_strStartURI As String
    Private m_strBaseURI As String
    Private m_lngMaxURLs As Long
    Private m_objProcessor As IWebPageProcessor
    Private m_colWebPages As New Hashtable
    Private m_colPending As New Queue
    Private m_lngLinksProcessed As Long = 0
    Private m_lngLinksBroken As Long = 0

    ''' <summary>
    ''' strBaseURI is scheme://host of the start site; lngMaxURLs is the most pages fetched.
    ''' </summary>
    Public Sub New(ByVal strStartURI As String, ByVal strBaseURI As String, ByVal lngMaxURLs As Long)
        m_strStartURI = strStartURI
        m_strBaseURI = strBaseURI
        m_lngMaxURLs = lngMaxURLs
        m_objProcessor = New WebPageProcessor
        m_objProcessor.HandleContent = AddressOf ReadLinks
    End Sub

    ''' <summary>
    ''' Keyed by absolute address; addresses beyond Max Links stay here unprocessed.
    ''' </summary>
    Public ReadOnly Property WebPages() As Hashtable
        Get
            Return m_colWebPages
        End Get
    End Property

    Public Sub Execute()
        AddWebPage(New Uri(m_strStartURI), Nothing)

        Do While m_colPending.Count > 0 And m_lngLinksProcessed < m_lngMaxURLs
            Dim oPage As WebPage = CType(m_colPending.Dequeue(), WebPage)
            ' A network error is fetched once more, after PageProcessed_C has waited.
            If ProcessPage(oPage) = "ERR_NETWORK" And g_objSettings.m_blnRetryScanOnNetworkError And Not g_blnStopScan Then
                ProcessPage(oPage)
            End If
        Loop
    End Sub

    Private Sub AddWebPage(ByVal objUri As Uri, ByVal objSourceUri As Uri)
        m_colWebPages.Add(objUri.AbsoluteUri, New WebPageState(objUri))
        m_colPending.Enqueue(New WebPage(objUri, objSourceUri, m_lngMaxURLs))
    End Sub

    ''' <summary>
    ''' Fetches one page, reporting it before and after; returns its status code.
    ''' </summary>
    Private Function ProcessPage(ByVal oPage As WebPage) As String
        Dim objState As WebPageState = CType(m_colWebPages(oPage.Url), WebPageState)

        oPage.LinksProcessed = m_lngLinksProcessed
        PageProcessing_A(New Object() {oPage})

        oPage.StartTime = Now
        m_objProcessor.Process(objState)
        oPage.ElapsedTime = Now.Subtract(oPage.StartTime)

        oPage.PageStatusCode = objState.StatusCode
        oPage.PageStatus = objState.StatusDescription
        If objState.StatusCode <> "OK" Then m_lngLinksBroken += 1
        oPage.LinksBroken = m_lngLinksBroken
        oPage.LinksPending = m_colPending.Count
        PageProcessed_A(New Object() {oPage})
        m_lngLinksProcessed += 1

        Return objState.StatusCode
    End Function

    ''' <summary>
    ''' The processor's content handler: queues every new href of a readable page whose
    ''' protocol is listed, made absolute and without its #fragment. A list saved empty is read
    ''' back as Nothing and lists nothing.
    ''' </summary>
    Private Sub ReadLinks(ByVal state As WebPageState)
        If Not state.Uri.AbsoluteUri.StartsWith(m_strBaseURI, StringComparison.OrdinalIgnoreCase) Then Exit Sub

        Dim strExt As String = Path.GetExtension(state.Uri.AbsolutePath).TrimStart("."c).ToLower
        If strExt <> "" And Array.IndexOf(If(g_objSettings.m_strValidPageExtensions, New String() {}), strExt) = -1 Then Exit Sub

        Dim objMatch As Match
        For Each objMatch In Regex.Matches(state.Content, "href\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+))", RegexOptions.IgnoreCase)
            Dim strHref As String = WebUtility.HtmlDecode(objMatch.Groups(1).Value & objMatch.Groups(2).Value & objMatch.Groups(3).Value).Trim
            Dim objLink As Uri = Nothing
            If Uri.TryCreate(state.Uri, strHref, objLink) Then
                If Array.IndexOf(If(g_objSettings.m_strValidPageProtocols, New String() {}), objLink.Scheme.ToLower) <> -1 Then
                    objLink = New Uri(objLink.GetLeftPart(UriPartial.Query))
                    If Not m_colWebPages.ContainsKey(objLink.AbsoluteUri) Then AddWebPage(objLink, state.Uri)
                End If
            End If
        Next
    End Sub
End Class
End Namespace
