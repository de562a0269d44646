Imports System.Reflection

''' <summary>
''' Jobs 12 and 13: preferences, sitescan.xml and the licence check.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' Round trip through sitescan.xml beside the executable: a second, fresh clsSettings must show
    ''' the saved values without any load call, so its constructor reads the file.
    ''' </summary>
    <Fact>
    Public Sub Job12_SavedSettingsAreReadBackAtTheNextStart()
        Dim strFile As String = Path.Combine(Application.StartupPath, "sitescan.xml")
        Try
            Dim objSettings As New clsSettings
            objSettings.m_lngMaxURLs = 7
            objSettings.m_strValidPageExtensions = {"htm", "php"}
            objSettings.m_strValidPageProtocols = {"https"}
            objSettings.m_strSiteURLs = {"http://a.example", "http://b.example"}
            objSettings.m_blnAutoSaveResults = False
            objSettings.m_strColorLinkHighlight = "#FF0000"
            Assert.True(objSettings.SaveXMLSettings())

            Dim objRead As New clsSettings
            Assert.Equal(7, objRead.m_lngMaxURLs)
            Assert.Equal({"htm", "php"}, objRead.m_strValidPageExtensions)
            Assert.Equal({"https"}, objRead.m_strValidPageProtocols)
            Assert.Equal({"http://a.example", "http://b.example"}, objRead.m_strSiteURLs)
            Assert.False(objRead.m_blnAutoSaveResults)
            Assert.Equal("#FF0000", objRead.m_strColorLinkHighlight)
        Finally
            ' Deleting the file lets later tests start from defaults.
            File.Delete(strFile)
        End Try
    End Sub

    <Fact>
    Public Sub Job12_PreferencesOkStoresTheEditsAndCancelDropsThem()
        ' A fresh global gives the form default values, which is why the first extension line is
        ' "html".
        g_objSettings = New clsSettings
        Using frm As New frmSettings
            frm.Show()
            Assert.Equal("html", frm.txtSpiderExtensions.Lines(0))
            ' Lines typed under Mono end in a bare line feed.
            frm.txtSpiderExtensions.Text = " .HTM " & vbCrLf & "asp" & vbCrLf & vbCrLf & "x" & vbCrLf & "  TXT  " & vbLf & "q"
            frm.txtSpiderProtocols.Text = "HTTP"
            frm.txtColorLink.Text = "#ff0000"
            frm.lstGeneralSettings.SetItemChecked(0, False)
            ' Space checks the selected Pause item, which clears Retry.
            frm.lstGeneralSettings.SelectedIndex = 2
            ' WndProc is protected, so reflection feeds the list key down, character and key up
            ' messages for Space, as real typing would.
            Dim objWndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
            For Each intMsg As Integer In {&H100, &H102, &H101}
                objWndProc.Invoke(frm.lstGeneralSettings, {Message.Create(frm.lstGeneralSettings.Handle, intMsg, New IntPtr(Keys.Space), IntPtr.Zero)})
            Next
            frm.cmdOK.PerformClick()
        End Using
        ' The dot, padding and case are stripped, and the blank, "x" and "q" entries are absent
        ' from the stored list.
        Assert.Equal({"htm", "asp", "txt"}, g_objSettings.m_strValidPageExtensions)
        Assert.Equal({"http"}, g_objSettings.m_strValidPageProtocols)
        ' The lower-case colour typed in the form is stored upper-cased.
        Assert.Equal("#FF0000", g_objSettings.m_strColorLinkHighlight)
        ' Unchecking the first item in the list turns off auto-save.
        Assert.False(g_objSettings.m_blnAutoSaveResults)
        Assert.True(g_objSettings.m_blnPauseScanOnNetworkError)
        Assert.False(g_objSettings.m_blnRetryScanOnNetworkError)

        Using frm As New frmSettings
            frm.Show()
            frm.txtSpiderExtensions.Text = "pl"
            ' Cancel must leave the settings stored by OK unchanged.
            frm.cmdCancel.PerformClick()
        End Using
        Assert.Equal({"htm", "asp", "txt"}, g_objSettings.m_strValidPageExtensions)
    End Sub

    <Fact>
    Public Sub Job13_AKeyNotInTheListIsRefused()
        Dim objSettings As New clsSettings
        ' A key that is not in the list, and Nothing, are both refused without an exception,
        ' leaving the program unregistered with trial days still left.
        Assert.False(objSettings.CheckLK("ABCD-EFGH-IJKL-MNOP"))
        Assert.False(objSettings.m_blnRegistered)
        Assert.False(objSettings.CheckLK(Nothing))
        Assert.False(objSettings.m_blnRegistered)
        Assert.True(objSettings.m_lngTrialDaysRemaining > 0)
    End Sub
End Class
