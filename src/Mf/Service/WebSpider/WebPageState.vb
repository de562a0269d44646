Imports System

Namespace Mf.Service.WebSpider
''' <summary>
''' State of one address in a crawl: WebPageProcessor.Process fills it and SpiderURL reads it.
''' </summary>
Public Class WebPageState

    ''' <summary>
    ''' Set once by the constructor and only read after; WebSpider keys its table of pages by this
    ''' address's AbsoluteUri, so it must not change once the state is stored there.
    ''' </summary>
    Private m_objUri As Uri
    ''' <summary>
    ''' Both flags start False and change only through the properties below.
    ''' </summary>
    Private m_blnProcessStarted As Boolean = False
    Private m_blnProcessSuccessfull As Boolean = False
    ''' <summary>
    ''' Compared as text by WebSpider: "OK" is the only value not counted as broken, and
    ''' "ERR_NETWORK" leads to one more fetch when the settings allow it.
    ''' </summary>
    Private m_strStatusCode As String = ""
    Private m_strStatusDescription As String = ""
    ''' <summary>
    ''' Searched for href attributes by WebSpider.ReadLinks; left empty, the page yields no links to
    ''' queue.
    ''' </summary>
    Private m_strContent As String = ""

    Public Sub New(ByVal objUri As Uri)
        m_objUri = objUri
    End Sub

    Public ReadOnly Property Uri() As Uri
        Get
            Return m_objUri
        End Get
    End Property

    Public Property ProcessStarted() As Boolean
        Get
            Return m_blnProcessStarted
        End Get
        Set(ByVal Value As Boolean)
            m_blnProcessStarted = Value
        End Set
    End Property

    Public Property ProcessSuccessfull() As Boolean
        Get
            Return m_blnProcessSuccessfull
        End Get
        Set(ByVal Value As Boolean)
            m_blnProcessSuccessfull = Value
        End Set
    End Property

    Public Property StatusCode() As String
        Get
            Return m_strStatusCode
        End Get
        Set(ByVal Value As String)
            m_strStatusCode = Value
        End Set
    End Property

    Public Property StatusDescription() As String
        Get
            Return m_strStatusDescription
        End Get
        Set(ByVal Value As String)
            m_strStatusDescription = Value
        End Set
    End Property

    Public Property Content() As String
        Get
            Return m_strContent
        End Get
        Set(ByVal Value As String)
            m_strContent = Value
        End Set
    End Property
End Class
End Namespace
