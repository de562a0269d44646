''' <summary>
''' Holds one crawled page's address, the address it was reached from, and the counters, timings and
''' status shown for it; the fields are only stored, and nothing in the class calculates them. The
''' constructor needs a non-Nothing objURI, because it reads AbsoluteUri from it. When no base is
''' given, the base Uri becomes the page's own Uri and BaseUrl becomes "Unknown Source". The
''' properties are declared without a type, so they are Object, and setters depend on implicit
''' conversion into the typed fields. The default Item ignores its index string.
''' </summary>
Public Class WebPage

#Region "Member Variables"
    Dim m_objURL As String = ""
    Dim m_objURI As System.Uri = Nothing
    Dim m_objBaseURL As String = ""
    Dim m_objBaseURI As System.Uri = Nothing

    Dim m_dteStartTime As New DateTime
    Dim m_objElapsed As TimeSpan
    Dim m_lngLinksProcessed As Long = 0
    Dim m_lngLinksPending As Long = 0
    Dim m_lngLinksAdded As Long = 0
    Dim m_blnLinkSuccessful As Boolean = False
    Dim m_lngLinksBroken As Long = 0
    Dim m_lngMaxLinks As Long
    Dim m_strPageStatus As String
    Dim m_strPageStatusCode As String
#End Region


#Region " Constructors "
    Sub New(ByVal objURI As System.Uri, ByVal objBaseURI As System.Uri, ByVal lngMaxLinks As Long)
        MyBase.New()

        m_objURI = objURI
        m_objURL = objURI.AbsoluteUri

        If Not IsNothing(objBaseURI) Then
            m_objBaseURI = objBaseURI
            m_objBaseURL = objBaseURI.AbsoluteUri
        Else
            ' must be the first address
            m_objBaseURI = m_objURI
            m_objBaseURL = "Unknown Source"
        End If
        m_lngMaxLinks = lngMaxLinks
    End Sub


#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Returns the page itself, so mdlEvents reads the page that Control.Invoke hands on as
    ''' objPageState(0).
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal strIndex As String)
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Uri()
        Get
            Return m_objURI
        End Get
    End Property

    Public ReadOnly Property Url()
        Get
            Return m_objURL
        End Get
    End Property

    Public Property BaseUri()
        Get
            Return m_objBaseURI
        End Get
        Set(ByVal value)
            m_objBaseURI = value
        End Set
    End Property

    Public Property BaseUrl()
        Get
            Return m_objBaseURL
        End Get
        Set(ByVal value)
            m_objBaseURL = value
        End Set
    End Property

    Public Property LinkSuccessful()
        Get
            Return m_blnLinkSuccessful
        End Get
        Set(ByVal value)
            m_blnLinkSuccessful = value
        End Set
    End Property

    Public Property PageStatus()
        Get
            Return m_strPageStatus
        End Get
        Set(ByVal Value)
            m_strPageStatus = Value
        End Set
    End Property

    Public Property PageStatusCode()
        Get
            Return m_strPageStatusCode
        End Get
        Set(ByVal Value)
            m_strPageStatusCode = Value
        End Set
    End Property

    Public ReadOnly Property MaxLinks()
        Get
            Return m_lngMaxLinks
        End Get
    End Property

    Public Property StartTime()
        Get
            Return m_dteStartTime
        End Get
        Set(ByVal Value)
            m_dteStartTime = Value
        End Set
    End Property

    Public Property ElapsedTime()
        Get
            Return m_objElapsed
        End Get
        Set(ByVal Value)
            m_objElapsed = Value
        End Set
    End Property

    Public Property LinksProcessed()
        Get
            Return m_lngLinksProcessed
        End Get
        Set(ByVal Value)
            m_lngLinksProcessed = Value
        End Set
    End Property

    Public Property LinksPending()
        Get
            Return m_lngLinksPending
        End Get
        Set(ByVal Value)
            m_lngLinksPending = Value
        End Set
    End Property

    Public Property LinksAdded()
        Get
            Return m_lngLinksAdded
        End Get
        Set(ByVal Value)
            m_lngLinksAdded = Value
        End Set
    End Property

    Public Property LinksBroken()
        Get
            Return m_lngLinksBroken
        End Get
        Set(ByVal Value)
            m_lngLinksBroken = Value
        End Set
    End Property
#End Region

End Class
