Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' A small web site served by the test on 127.0.0.1, and under the name localhost, which the scan
''' counts as another site. Unknown paths answer 404; every request is logged as host and path.
''' </summary>
Friend Class TestSite
    Implements IDisposable

    Public ReadOnly Port As Integer
    Public ReadOnly Pages As New Dictionary(Of String, String)
    Public ReadOnly Requests As New List(Of String)
    Public Delay As Integer = 0
    Private ReadOnly m_objListener As New HttpListener

    Public Sub New()
        Dim objProbe As New TcpListener(IPAddress.Loopback, 0)
        objProbe.Start()
        Port = CType(objProbe.LocalEndpoint, IPEndPoint).Port
        objProbe.Stop()

        Pages("/index.html") = "<html><head><title>Home</title></head><body>" &
            "<a href=""page2.html"">Second page</a>" &
            "<a href=""missing.html"" title=""Gone""></a>" &
            "<a href=""data.txt""><img src=""pic.png"" alt=""Picture""></a>" &
            "<a href=""mailto:me@example.com"">Mail</a>" &
            "<a href=""http://localhost:" & Port & "/outside.html"">Outside</a>" &
            "<a href=""index.html#top"">Top</a>" &
            "<img src=""logo.png""></body></html>"
        Pages("/page2.html") = "<html><head><title>Two</title></head><body><a href=""/index.html"">Home</a></body></html>"
        Pages("/data.txt") = "<a href=""never.html"">not read</a>"
        Pages("/outside.html") = "<html><body><a href=""never2.html"">not read</a></body></html>"

        m_objListener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        m_objListener.Prefixes.Add("http://localhost:" & Port & "/")
        m_objListener.Start()
        Dim objThread As New Thread(AddressOf Serve)
        objThread.IsBackground = True
        objThread.Start()
    End Sub

    Public ReadOnly Property Root As String
        Get
            Return "http://127.0.0.1:" & Port & "/"
        End Get
    End Property

    Public Function Requested(ByVal strHostPath As String) As Boolean
        SyncLock Requests
            Return Requests.Contains(strHostPath)
        End SyncLock
    End Function

    Private Sub Serve()
        Try
            Do
                Dim objContext As HttpListenerContext = m_objListener.GetContext()
                Dim strPath As String = objContext.Request.Url.AbsolutePath
                SyncLock Requests
                    Requests.Add(objContext.Request.Url.Host & strPath)
                End SyncLock
                Thread.Sleep(Delay)
                Dim strBody As String = Nothing
                If Not Pages.TryGetValue(strPath, strBody) Then
                    objContext.Response.StatusCode = 404
                    strBody = "not found"
                End If
                Dim bytBody As Byte() = Text.Encoding.UTF8.GetBytes(strBody)
                objContext.Response.ContentType = "text/html"
                objContext.Response.OutputStream.Write(bytBody, 0, bytBody.Length)
                objContext.Response.Close()
            Loop
        Catch ex As Exception
            ' The listener was stopped.
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_objListener.Close()
    End Sub
End Class

Friend Module FormHelper

    ''' <summary>
    ''' Opens the main window without a modal loop, so its Load runs with the settings as defaults.
    ''' </summary>
    Friend Function OpenMain() As frmMain
        Dim frm As New frmMain
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Pumps this thread's messages, as the program's loop would, until objDone or 30 seconds.
    ''' </summary>
    Friend Sub PumpUntil(ByVal objDone As Func(Of Boolean))
        Dim dteEnd As Date = Now.AddSeconds(30)
        Do Until objDone() Or Now > dteEnd
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Answers the next modal box opened on this thread with objAnswer, from a timer that ticks
    ''' inside the box's own message loop.
    ''' </summary>
    Friend Sub AnswerNextBox(ByVal objAnswer As DialogResult)
        Dim tmrAnswer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler tmrAnswer.Tick,
            Sub()
                For Each frmBox As Form In Application.OpenForms
                    If frmBox.Modal Then
                        tmrAnswer.Dispose()
                        frmBox.DialogResult = objAnswer
                        Exit For
                    End If
                Next
            End Sub
        tmrAnswer.Start()
    End Sub

    ''' <summary>
    ''' Each list row as "source | target | status".
    ''' </summary>
    Friend Function Rows(ByVal frm As frmMain) As List(Of String)
        Dim colRows As New List(Of String)
        For Each objItem As ListViewItem In frm.lsvLinks.Items
            colRows.Add(objItem.SubItems(0).Text & " | " & objItem.SubItems(1).Text & " | " & objItem.SubItems(3).Text)
        Next
        Return colRows
    End Function
End Module
