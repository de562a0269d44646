' Fetches the resource at a WebPageState's Uri and records its status and text on that same state,
' then optionally hands the state to a content callback. Process drives the whole path: it builds
' the request through the default proxy, reads the body only when the status string is "OK", and
' calls the HandleContent delegate before it marks success. Any exception thrown while getting or
' reading the response goes to HandleException, which turns the exception text into a status code
' and description on the state. The callback is only called if it was assigned through
' HandleContent before Process runs.
Imports System
Imports System.Net
Imports System.IO

Namespace Mf.Service.WebSpider
Public Class WebPageProcessor
    Implements IWebPageProcessor

    ''' <summary>
    ''' Callback given the state after Content is filled; while it stays Nothing, Process reads the
    ''' page but calls nothing.
    ''' </summary>
    Private m_contentHandler As WebPageContentDelegate = Nothing

    ''' <summary>
    ''' Returns the same value it leaves in state.ProcessSuccessfull, so callers can use either the
    ''' return value or the state.
    ''' </summary>
    Public Function Process(ByVal state As WebPageState) As Boolean Implements IWebPageProcessor.Process

        ' Both flags are reset first, so a state reused for a second fetch cannot keep a True
        ' result from an earlier run.
        state.ProcessStarted = True
        state.ProcessSuccessfull = False

        Try
            ' Create chooses the request class from the URI scheme, so a file: URI yields a file
            ' request rather than an HTTP one, which is why the response type is tested below.
            Dim objReq As System.Net.WebRequest = System.Net.HttpWebRequest.Create(state.Uri)
            ' The default proxy is given the current user's credentials so that an authenticating
            ' proxy can accept the request without prompting.
            objReq.Proxy = WebProxy.GetDefaultProxy()
            objReq.Proxy.Credentials = CredentialCache.DefaultCredentials
            Dim objResp As WebResponse = Nothing

            Try
                ' For HTTP, GetResponse throws a WebException for error statuses such as 404, so
                ' those cases never reach the lines below and end up in HandleException instead.
                objResp = objReq.GetResponse()
                If TypeOf objResp Is HttpWebResponse Then
                    ' StatusCode.ToString gives the enum member name, not the number: a 200 reply
                    ' becomes "OK", which is the exact string tested a few lines down.
                    state.StatusCode = CType(objResp, HttpWebResponse).StatusCode.ToString
                    state.StatusDescription = CType(objResp, HttpWebResponse).StatusDescription
                End If

                ' File responses carry no status, so a file that opened is treated as "OK" with an
                ' empty description.
                If TypeOf objResp Is FileWebResponse Then
                    state.StatusCode = "OK"
                    state.StatusDescription = ""
                End If

                ' A response that is neither HTTP nor file leaves StatusCode as it already was on
                ' the state, so the body is read only if that earlier value happens to be "OK".
                If state.StatusCode.Equals("OK") Then
                    ' The whole body is read into one string in memory, with no size limit.
                    Dim objSr As New StreamReader(objResp.GetResponseStream)
                    state.Content = objSr.ReadToEnd()

                    ' The callback runs synchronously before success is set, so an exception it
                    ' throws is caught below, goes to HandleException, and leaves
                    ' ProcessSuccessfull False even though Content is already filled.
                    If HandleContent IsNot Nothing Then
                        HandleContent.Invoke(state)
                    End If
                End If

                ' Reached whenever no exception occurred, including a status other than "OK" for
                ' which no content was read.
                state.ProcessSuccessfull = True
            Catch ex As Exception
                HandleException(ex, state)
            Finally
                ' objResp is still Nothing when GetResponse itself threw, so only a response that
                ' was actually received gets closed here.
                If objResp IsNot Nothing Then
                    objResp.Close()
                End If
            End Try
        Catch ex As Exception
            ' This outer handler only catches failures in building the request or setting up the
            ' proxy; it writes them to the console and leaves StatusCode and StatusDescription
            ' untouched, so Process returns False with no status recorded.
            Console.WriteLine("Process: " & ex.ToString)
        End Try

        Return state.ProcessSuccessfull
    End Function

    ''' <summary>
    ''' Searches the full ex.ToString text, which includes the message, the type name and any inner
    ''' exception, for one fixed substring after another; the first match sets StatusCode and
    ''' StatusDescription and the rest are skipped. For example, a WebException whose message
    ''' contains "(404) Not Found" matches "(404)" and yields StatusCode "404". ByRef makes the
    ''' assignments land on the argument passed in by Process.
    ''' </summary>
    Private Sub HandleException(ByVal ex As Exception, ByRef state As WebPageState)

        ' used for error handling:
        ' http://support.microsoft.com/kb/318380

        If ex.ToString.IndexOf("(400)") <> -1 Then
            state.StatusCode = "400"
            state.StatusDescription = "(400) Bad Request"
        ElseIf ex.ToString.IndexOf("(401.1)") <> -1 Then
            state.StatusCode = "401.1"
            state.StatusDescription = "(401.1) Logon Failed due to bad credentials"
        ElseIf ex.ToString.IndexOf("(401.2)") <> -1 Then
            state.StatusCode = "401.2"
            state.StatusDescription = "(401.2) Logon Failed due to server configuration"
        ElseIf ex.ToString.IndexOf("(401.3)") <> -1 Then
            state.StatusCode = "401.3"
            state.StatusDescription = "(401.3) Unauthorized due to ACL on resource"
        ElseIf ex.ToString.IndexOf("(401.4)") <> -1 Then
            state.StatusCode = "401.4"
            state.StatusDescription = "(401.4) Authorization failed by filter"
        ElseIf ex.ToString.IndexOf("(401.5)") <> -1 Then
            state.StatusCode = "401.5"
            state.StatusDescription = "(401.5) Authorization failed by ISAPI/CGIapp"
        ElseIf ex.ToString.IndexOf("(401)") <> -1 Then
            state.StatusCode = "401"
            state.StatusDescription = "(401) Unathorized"

        ElseIf ex.ToString.IndexOf("(403.2)") <> -1 Then
            state.StatusCode = "403.2"
            state.StatusDescription = "(403.2) Read Access Forbidden"
        ElseIf ex.ToString.IndexOf("(403.3)") <> -1 Then
            state.StatusCode = "403.3"
            state.StatusDescription = "(403.3) Write Access Forbidden"
        ElseIf ex.ToString.IndexOf("(403.4)") <> -1 Then
            state.StatusCode = "403.4"
            state.StatusDescription = "(403.4) SSL Required"
        ElseIf ex.ToString.IndexOf("(403.5)") <> -1 Then
            state.StatusCode = "403.5"
            state.StatusDescription = "(403.5) SSL 128 Required"
        ElseIf ex.ToString.IndexOf("(403.6)") <> -1 Then
            state.StatusCode = "403.6"
            state.StatusDescription = "(403.6) IP Address Rejected"
        ElseIf ex.ToString.IndexOf("(403.7)") <> -1 Then
            state.StatusCode = "403.7"
            state.StatusDescription = "(403.7) Client Certificate Required"
        ElseIf ex.ToString.IndexOf("(403.8)") <> -1 Then
            state.StatusCode = "403.8"
            state.StatusDescription = "(403.8) Site Access Denied"
        ElseIf ex.ToString.IndexOf("(403.9)") <> -1 Then
            state.StatusCode = "403.9"
            state.StatusDescription = "(403.9) Access denied: Too Many Users"
        ElseIf ex.ToString.IndexOf("(403.10)") <> -1 Then
            state.StatusCode = "403.10"
            state.StatusDescription = "(403.10) Access denied: Invalid Configuration"
        ElseIf ex.ToString.IndexOf("(403.11)") <> -1 Then
            state.StatusCode = "403.11"
            state.StatusDescription = "(403.11) Access Denied: Password Change."
        ElseIf ex.ToString.IndexOf("(403.12)") <> -1 Then
            state.StatusCode = "403.12"
            state.StatusDescription = "(403.12) Access Forbidden: Mapper Denied Access"
        ElseIf ex.ToString.IndexOf("(403.13)") <> -1 Then
            state.StatusCode = "403.13"
            state.StatusDescription = "(403.13 Client Certificate Revoked"
        ElseIf ex.ToString.IndexOf("(403.14)") <> -1 Then
            state.StatusCode = "403.14"
            state.StatusDescription = "(403.14) Directory listing denied"
        ElseIf ex.ToString.IndexOf("(403.15)") <> -1 Then
            state.StatusCode = "403.15"
            state.StatusDescription = "(403.15) Client Access Licenses exceeded"
        ElseIf ex.ToString.IndexOf("(403.16)") <> -1 Then
            state.StatusCode = "403.16"
            state.StatusDescription = "(403.16) Client Certificate Untrusted or Invalid"
        ElseIf ex.ToString.IndexOf("(403.17)") <> -1 Then
            state.StatusCode = "403.17"
            state.StatusDescription = "(403.17) Client Certificate Expired or Not Yet Valid"
        ElseIf ex.ToString.IndexOf("(403.1)") <> -1 Then
            ' Each pattern includes its closing parenthesis, so "(403.1)" cannot match text
            ' containing "(403.10)", and the order among the 403 sub-codes does not change the
            ' result.
            state.StatusCode = "403.1"
            state.StatusDescription = "(403.1) Execute Access Forbidden"
        ElseIf ex.ToString.IndexOf("(403)") <> -1 Then
            state.StatusCode = "403"
            state.StatusDescription = "(403) Forbidden"

        ElseIf ex.ToString.IndexOf("(404.1)") <> -1 Then
            state.StatusCode = "404.1"
            state.StatusDescription = "(404.1) Web site not found"
        ElseIf ex.ToString.IndexOf("(404)") <> -1 Then
            state.StatusCode = "404"
            state.StatusDescription = "(404) Not Found"

        ElseIf ex.ToString.IndexOf("(405)") <> -1 Then
            state.StatusCode = "405"
            state.StatusDescription = "(405) Method Not Allowed"

        ElseIf ex.ToString.IndexOf("(406)") <> -1 Then
            state.StatusCode = "406"
            state.StatusDescription = "(406) Not Acceptable"

        ElseIf ex.ToString.IndexOf("(407)") <> -1 Then
            state.StatusCode = "407"
            state.StatusDescription = "(407) Proxy Authentication Required"

        ElseIf ex.ToString.IndexOf("(408)") <> -1 Then
            state.StatusCode = "408"
            state.StatusDescription = "(408) Request Time-Out"

        ElseIf ex.ToString.IndexOf("(409)") <> -1 Then
            state.StatusCode = "409"
            state.StatusDescription = "(409) Server Resource Access Conflict"

        ElseIf ex.ToString.IndexOf("(410)") <> -1 Then
            state.StatusCode = "410"
            state.StatusDescription = "(410) Server Resource No Longer Available"

        ElseIf ex.ToString.IndexOf("(411)") <> -1 Then
            state.StatusCode = "411"
            state.StatusDescription = "(411) Content Length Required"

        ElseIf ex.ToString.IndexOf("(412)") <> -1 Then
            state.StatusCode = "412"
            state.StatusDescription = "(412) Precondition Failed"

        ElseIf ex.ToString.IndexOf("(413)") <> -1 Then
            state.StatusCode = "413"
            state.StatusDescription = "(413) Request Entity Too Large"

        ElseIf ex.ToString.IndexOf("(414)") <> -1 Then
            state.StatusCode = "414"
            state.StatusDescription = "(414) Request-URI Too Long"

        ElseIf ex.ToString.IndexOf("(415)") <> -1 Then
            state.StatusCode = "415"
            state.StatusDescription = "(415) Unsupported Media Type"

        ElseIf ex.ToString.IndexOf("(416)") <> -1 Then
            state.StatusCode = "416"
            state.StatusDescription = "(416) Requested Range Not Satisfiable"

        ElseIf ex.ToString.IndexOf("(417)") <> -1 Then
            state.StatusCode = "417"
            state.StatusDescription = "(417) Expectation Failed"

        ElseIf ex.ToString.IndexOf("(500.12)") <> -1 Then
            state.StatusCode = "500.12"
            state.StatusDescription = "(500.12) Application Restarting"

        ElseIf ex.ToString.IndexOf("(500.13)") <> -1 Then
            state.StatusCode = "500.13"
            state.StatusDescription = "(500.13) Server Too Busy"

        ElseIf ex.ToString.IndexOf("(500.15)") <> -1 Then
            state.StatusCode = "500.15"
            state.StatusDescription = "(500.15) Requests for Global.asa Not Allowed"

        ElseIf ex.ToString.IndexOf("(500-100)") <> -1 Then
            state.StatusCode = "500-100"
            state.StatusDescription = "(500-100) ASP Error: Page Cannot be Displayed"

        ElseIf ex.ToString.IndexOf("(501)") <> -1 Then
            state.StatusCode = "501"
            state.StatusDescription = "(501) Not Implemented"

        ElseIf ex.ToString.IndexOf("(502)") <> -1 Then
            state.StatusCode = "502"
            state.StatusDescription = "(502) Bad Gateway"

        ElseIf ex.ToString.IndexOf("(503)") <> -1 Then
            state.StatusCode = "503"
            state.StatusDescription = "(503) Out of Resources"

        ElseIf ex.ToString.IndexOf("(504)") <> -1 Then
            state.StatusCode = "504"
            state.StatusDescription = "(504) Gateway Time-Out"

        ElseIf ex.ToString.IndexOf("(505)") <> -1 Then
            state.StatusCode = "505"
            state.StatusDescription = "(505) HTTP Version not supported"

        ElseIf ex.ToString.IndexOf("(500)") <> -1 Then
            ' The plain "(500)" test comes after the 500 sub-codes; those sub-codes carry their
            ' own closing parenthesis, so none of them contains "(500)".
            state.StatusCode = "500"
            state.StatusDescription = "(500) Internal Server Error"

        ElseIf Not ex.InnerException Is Nothing And TypeOf ex.InnerException Is FileNotFoundException Then
            ' TypeOf on a Nothing inner exception is False, so this branch is taken only when the
            ' exception wraps a FileNotFoundException, such as a missing file behind a file: link.
            state.StatusCode = "ERR_NOFILE"
            state.StatusDescription = "Unable to follow link. The file could not be found"

        ElseIf ex.ToString.IndexOf("timeout") <> -1 Or ex.ToString.IndexOf("timed out") <> -1 Then
            ' IndexOf here is case-sensitive, so only the lower-case words "timeout" and "timed
            ' out" select this branch.
            state.StatusCode = "ERR_TIMEOUT"
            state.StatusDescription = "Connection Timed Out"

        ElseIf ex.ToString.IndexOf("HTTP protocol violation") <> -1 Then
            state.StatusCode = "ERR_SERVER_PROTOCOL"
            state.StatusDescription = "The server committed an HTTP protocol violation"

        ElseIf ex.ToString.IndexOf("remote name could not be resolved") <> -1 Then
            state.StatusCode = "ERR_DNS"
            state.StatusDescription = "The remote name could not be resolved"

        ElseIf ex.ToString.IndexOf("Unable to connect to the remote server") <> -1 Then
            ' The "Unable to connect" text maps to ERR_SERVER_TIMEOUT, which is a different code
            ' from the ERR_TIMEOUT above.
            state.StatusCode = "ERR_SERVER_TIMEOUT"
            state.StatusDescription = "Unable to connect to the remote server."

        ElseIf ex.ToString.IndexOf("underlying connection was closed") <> -1 Then
            state.StatusCode = "ERR_NETWORK"
            state.StatusDescription = "Name resolution failed. Check Internet Connection"
            ' This is the only branch that also writes the full exception to the console, and it
            ' uses Write with no line break.
            Console.Write("HandleException1: " + ex.ToString)

        ElseIf ex.ToString.IndexOf("Too many automatic redirections attempted") <> -1 Then
            state.StatusCode = "ERR_MAXREDIR"
            state.StatusDescription = "Unable to follow link. Too many automatic redirections were attempted"

        Else
            ' Any text not matched above is stored in full as the description, including the stack
            ' trace, so this description can be long and spread over several lines.
            state.StatusCode = "ERR_UNEXPECTED"
            state.StatusDescription = ex.ToString
        End If
    End Sub
    ''' <summary>
    ''' Process reads the callback through this property, so assigning a new delegate affects the
    ''' next fetch; setting it to Nothing turns the callback off.
    ''' </summary>
    Public Property HandleContent() As WebPageContentDelegate Implements IWebPageProcessor.HandleContent
        Get
            Return m_contentHandler
        End Get
        Set(value As WebPageContentDelegate)
            m_contentHandler = value
        End Set
    End Property
End Class
End Namespace
