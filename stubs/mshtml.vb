' Stand-in for Internet Explorer's HTML document model (mshtml), which does not exist off Windows.
' The document is parsed with HtmlAgilityPack; collections are read from the document as it is
' when asked for, since assigning an element's outerHTML changes it.
Imports HtmlAgilityPack

Namespace mshtml

Public Interface IHTMLElementCollection
    Inherits IEnumerable
    ReadOnly Property length As Integer
    Default ReadOnly Property item(ByVal index As Object) As Object
End Interface

Public Interface IHTMLElement
    ReadOnly Property innerText As String
    ReadOnly Property title As String
    Property outerHTML As String
    ReadOnly Property style As HTMLStyle
    ReadOnly Property children As IHTMLElementCollection
    Sub scrollIntoView()
End Interface

Public Class HTMLDocumentClass

    Private m_objUri As Uri
    Private m_objDoc As New HtmlDocument

    Public Sub New()
        Me.New(Nothing, "")
    End Sub

    ''' <summary>
    ''' objUri is the address as the browser reports it, used to make href and src absolute.
    ''' </summary>
    Public Sub New(ByVal objUri As Uri, ByVal strHTML As String)
        m_objUri = objUri
        m_objDoc.LoadHtml(strHTML)
    End Sub

    Friend ReadOnly Property Uri As Uri
        Get
            Return m_objUri
        End Get
    End Property

    Public ReadOnly Property protocol As String
        Get
            If m_objUri Is Nothing Then Return ""
            Select Case m_objUri.Scheme
                Case "http"
                    Return "HyperText Transfer Protocol"
                Case "https"
                    Return "HyperText Transfer Protocol with Privacy"
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    Public ReadOnly Property domain As String
        Get
            If m_objUri Is Nothing Then Return ""
            Return m_objUri.Host
        End Get
    End Property

    Public ReadOnly Property title As String
        Get
            Dim objNode As HtmlNode = m_objDoc.DocumentNode.Descendants("title").FirstOrDefault()
            If objNode Is Nothing Then Return ""
            Return HtmlEntity.DeEntitize(objNode.InnerText).Trim()
        End Get
    End Property

    Public ReadOnly Property documentElement As IHTMLElement
        Get
            Dim objNode As HtmlNode = m_objDoc.DocumentNode.Element("html")
            If objNode Is Nothing Then objNode = m_objDoc.DocumentNode
            Return New HTMLElementClass(Me, objNode)
        End Get
    End Property

    Public ReadOnly Property links As IHTMLElementCollection
        Get
            Return Collect(Function(n) (n.Name = "a" Or n.Name = "area") And n.Attributes("href") IsNot Nothing)
        End Get
    End Property

    Public ReadOnly Property images As IHTMLElementCollection
        Get
            Return Collect(Function(n) n.Name = "img")
        End Get
    End Property

    Public ReadOnly Property scripts As IHTMLElementCollection
        Get
            Return Collect(Function(n) n.Name = "script")
        End Get
    End Property

    Private Function Collect(ByVal objMatch As Func(Of HtmlNode, Boolean)) As IHTMLElementCollection
        Return New HTMLElementCollection(Me, m_objDoc.DocumentNode.Descendants().Where(objMatch))
    End Function
End Class

Friend Class HTMLElementCollection
    Implements IHTMLElementCollection

    Private m_colElements As New List(Of Object)

    Public Sub New(ByVal objDoc As HTMLDocumentClass, ByVal colNodes As IEnumerable(Of HtmlNode))
        For Each objNode As HtmlNode In colNodes
            Select Case objNode.Name
                Case "img"
                    m_colElements.Add(New HTMLImgClass(objDoc, objNode))
                Case "script"
                    m_colElements.Add(New HTMLScriptElementClass(objDoc, objNode))
                Case Else
                    m_colElements.Add(New HTMLElementClass(objDoc, objNode))
            End Select
        Next
    End Sub

    Public ReadOnly Property length As Integer Implements IHTMLElementCollection.length
        Get
            Return m_colElements.Count
        End Get
    End Property

    Default Public ReadOnly Property item(ByVal index As Object) As Object Implements IHTMLElementCollection.item
        Get
            ' The index is converted with CInt, so a name or id string fails or is read as a
            ' position, unlike Internet Explorer, whose collections also look elements up by name
            ' or id.
            Return m_colElements(CInt(index))
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_colElements.GetEnumerator()
    End Function
End Class

''' <summary>
''' An element of the document. href, alt and src are read late-bound by the program; an
''' attribute that is absent reads as Nothing.
''' </summary>
Public Class HTMLElementClass
    Implements IHTMLElement

    Private m_objDoc As HTMLDocumentClass
    Friend m_objNode As HtmlNode

    Friend Sub New(ByVal objDoc As HTMLDocumentClass, ByVal objNode As HtmlNode)
        m_objDoc = objDoc
        m_objNode = objNode
    End Sub

    Friend Function Attribute(ByVal strName As String) As String
        Dim objAttr As HtmlAttribute = m_objNode.Attributes(strName)
        If objAttr Is Nothing Then Return Nothing
        Return HtmlEntity.DeEntitize(objAttr.Value)
    End Function

    ''' <summary>
    ''' An attribute's address made absolute against the document's, as a browser reports it.
    ''' </summary>
    Private Function Address(ByVal strName As String) As String
        Dim strValue As String = Attribute(strName)
        Dim objUri As Uri = Nothing
        If strValue IsNot Nothing AndAlso m_objDoc.Uri IsNot Nothing AndAlso Uri.TryCreate(m_objDoc.Uri, strValue.Trim(), objUri) Then
            Return objUri.AbsoluteUri
        End If
        Return strValue
    End Function

    Public ReadOnly Property href As String
        Get
            Return Address("href")
        End Get
    End Property

    Public ReadOnly Property src As String
        Get
            Return Address("src")
        End Get
    End Property

    Public ReadOnly Property alt As String
        Get
            Return Attribute("alt")
        End Get
    End Property

    Public ReadOnly Property title As String Implements IHTMLElement.title
        Get
            ' An absent title gives Nothing here, where Internet Explorer's title property gives
            ' an empty string.
            Return Attribute("title")
        End Get
    End Property

    ''' <summary>
    ''' Nothing when the element holds no text.
    ''' </summary>
    Public ReadOnly Property innerText As String Implements IHTMLElement.innerText
        Get
            Dim strText As String = HtmlEntity.DeEntitize(m_objNode.InnerText).Trim()
            If strText = "" Then Return Nothing
            Return strText
        End Get
    End Property

    ''' <summary>
    ''' Setting replaces the element in the document with the markup given.
    ''' </summary>
    Public Property outerHTML As String Implements IHTMLElement.outerHTML
        Get
            Return m_objNode.OuterHtml
        End Get
        Set(ByVal value As String)
            Dim objNew As HtmlNode = HtmlNode.CreateNode(value)
            m_objNode.ParentNode.ReplaceChild(objNew, m_objNode)
            m_objNode = objNew
        End Set
    End Property

    Public ReadOnly Property style As HTMLStyle Implements IHTMLElement.style
        Get
            Return New HTMLStyle(Me)
        End Get
    End Property

    Public ReadOnly Property children As IHTMLElementCollection Implements IHTMLElement.children
        Get
            Return New HTMLElementCollection(m_objDoc, m_objNode.ChildNodes.Where(Function(n) n.NodeType = HtmlNodeType.Element))
        End Get
    End Property

    ''' <summary>
    ''' Nothing to scroll without a renderer.
    ''' </summary>
    Public Sub scrollIntoView() Implements IHTMLElement.scrollIntoView
    End Sub
End Class

Public Class HTMLImgClass
    Inherits HTMLElementClass

    Friend Sub New(ByVal objDoc As HTMLDocumentClass, ByVal objNode As HtmlNode)
        MyBase.New(objDoc, objNode)
    End Sub
End Class

Public Class HTMLScriptElementClass
    Inherits HTMLElementClass

    Friend Sub New(ByVal objDoc As HTMLDocumentClass, ByVal objNode As HtmlNode)
        MyBase.New(objDoc, objNode)
    End Sub
End Class

''' <summary>
''' An element's inline style: each property reads and writes its entry in the style attribute.
''' </summary>
Public Class HTMLStyle

    Private m_objElement As HTMLElementClass

    Friend Sub New(ByVal objElement As HTMLElementClass)
        m_objElement = objElement
    End Sub

    ''' <summary>
    ''' The style attribute's declarations by lower-cased name, in their order.
    ''' </summary>
    Private Function Declarations() As Specialized.OrderedDictionary
        Dim colDeclarations As New Specialized.OrderedDictionary
        For Each strEntry As String In Split(m_objElement.Attribute("style"), ";")
            Dim intColon As Integer = strEntry.IndexOf(":")
            If intColon > 0 Then colDeclarations(strEntry.Substring(0, intColon).Trim().ToLower()) = strEntry.Substring(intColon + 1).Trim()
        Next
        Return colDeclarations
    End Function

    Private Property Item(ByVal strName As String) As String
        Get
            Return Declarations()(strName)
        End Get
        Set(ByVal value As String)
            Dim colDeclarations As Specialized.OrderedDictionary = Declarations()
            colDeclarations(strName) = value
            Dim colEntries As New List(Of String)
            For Each objEntry As DictionaryEntry In colDeclarations
                colEntries.Add(objEntry.Key & ": " & objEntry.Value)
            Next
            m_objElement.m_objNode.SetAttributeValue("style", String.Join("; ", colEntries))
        End Set
    End Property

    Public Property margin As String
        Get
            Return Item("margin")
        End Get
        Set(ByVal value As String)
            Item("margin") = value
        End Set
    End Property

    Public Property padding As String
        Get
            Return Item("padding")
        End Get
        Set(ByVal value As String)
            Item("padding") = value
        End Set
    End Property

    Public Property border As String
        Get
            Return Item("border")
        End Get
        Set(ByVal value As String)
            Item("border") = value
        End Set
    End Property

    Public Property backgroundColor As String
        Get
            Return Item("background-color")
        End Get
        Set(ByVal value As String)
            Item("background-color") = value
        End Set
    End Property

    Public Property backgroundImage As String
        Get
            Return Item("background-image")
        End Get
        Set(ByVal value As String)
            Item("background-image") = value
        End Set
    End Property
End Class

End Namespace
