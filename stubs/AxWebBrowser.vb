' Stand-in for the Internet Explorer WebBrowser ActiveX control (AxSHDocVw.AxWebBrowser), which
' does not exist off Windows. It draws nothing: it loads the page and builds the mshtml document
' stand-in that the program reads, raising the control's navigation events in order.
Imports System.ComponentModel
Imports System.IO
Imports System.Net

Namespace AxSHDocVw

Public Class DWebBrowserEvents2_BeforeNavigate2Event
End Class

Public Class DWebBrowserEvents2_NavigateComplete2Event
End Class

Public Class DWebBrowserEvents2_DocumentCompleteEvent
End Class

Public Class AxWebBrowser
    Inherits Control
    Implements ISupportInitialize

    Private m_colHistory As New List(Of String)
    Private m_intCurrent As Integer = -1
    Private m_objDocument As New mshtml.HTMLDocumentClass

    Public Event BeforeNavigate2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_BeforeNavigate2Event)
    Public Event NavigateComplete2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateComplete2Event)
    Public Event DocumentComplete(ByVal sender As Object, ByVal e As DWebBrowserEvents2_DocumentCompleteEvent)

    Public Property ContainingControl As ContainerControl
    Public Property OcxState As AxHost.State

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Public ReadOnly Property Document As Object
        Get
            Return m_objDocument
        End Get
    End Property

    ''' <summary>
    ''' Loads on the control's own thread, whichever thread calls, and adds the address to the
    ''' history after the current one.
    ''' </summary>
    Public Sub Navigate(ByVal URL As String)
        If InvokeRequired Then
            Invoke(New Action(Of String)(AddressOf Navigate), URL)
            Exit Sub
        End If
        m_colHistory.RemoveRange(m_intCurrent + 1, m_colHistory.Count - m_intCurrent - 1)
        m_colHistory.Add(URL)
        m_intCurrent = m_colHistory.Count - 1
        LoadURL(URL)
    End Sub

    Public Sub Navigate2(ByVal URL As String)
        Navigate(URL)
    End Sub

    Public Sub GoBack()
        If m_intCurrent > 0 Then
            m_intCurrent -= 1
            LoadURL(m_colHistory(m_intCurrent))
        End If
    End Sub

    Public Sub GoForward()
        If m_intCurrent < m_colHistory.Count - 1 Then
            m_intCurrent += 1
            LoadURL(m_colHistory(m_intCurrent))
        End If
    End Sub

    Public Sub Refresh2()
        If m_intCurrent >= 0 Then LoadURL(m_colHistory(m_intCurrent))
    End Sub

    ''' <summary>
    ''' Loads finish before Navigate returns, so there is never a load to stop.
    ''' </summary>
    Public Sub [Stop]()
    End Sub

    ''' <summary>
    ''' http, https and file go through the framework's web request; about:blank, an address that
    ''' is not one and a failed request all give an empty document.
    ''' </summary>
    Private Sub LoadURL(ByVal strURL As String)
        RaiseEvent BeforeNavigate2(Me, New DWebBrowserEvents2_BeforeNavigate2Event)

        Dim objUri As Uri = Nothing
        Dim strHTML As String = ""
        Try
            objUri = New Uri(strURL)
            If objUri.Scheme <> "about" Then
                Using objResp As WebResponse = WebRequest.Create(objUri).GetResponse()
                    objUri = objResp.ResponseUri
                    strHTML = New StreamReader(objResp.GetResponseStream()).ReadToEnd()
                End Using
            End If
        Catch ex As Exception
            strHTML = ""
        End Try

        m_objDocument = New mshtml.HTMLDocumentClass(objUri, strHTML)
        RaiseEvent NavigateComplete2(Me, New DWebBrowserEvents2_NavigateComplete2Event)
        RaiseEvent DocumentComplete(Me, New DWebBrowserEvents2_DocumentCompleteEvent)
    End Sub
End Class

End Namespace
