' Declares the contract for fetching a page into a WebPageState and passing the filled state to a
' content callback.
Namespace Mf.Service.WebSpider
Public Delegate Sub WebPageContentDelegate(ByVal state As WebPageState)

Public Interface IWebPageProcessor
    Function Process(ByVal state As WebPageState) As Boolean
    Property HandleContent() As WebPageContentDelegate
End Interface
End Namespace
