Option Explicit On 

Public Class frmSettings

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Once registered, the stored key is shown read-only and the Register button stays disabled.
    ''' </summary>
    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If the program is registered, then do set things to
        ' reflect the user's registration option. Display the
        ' user's license key and disable further attempts to 
        ' register the program
        If g_objSettings.m_blnRegistered = True Then

            ' Display their license key
            txtLicenseKey.Text = g_objSettings.m_strLicenseKey

            ' Disable form elements 
            txtLicenseKey.Enabled = False
            cmdRegister.Enabled = False

        End If

        ' Display all program options when we show the form
        Call GetGeneralOptions()
        Call GetFileExtensions()
        Call GetFileProtocols()
        Call GetSiteURLs()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Settings are only copied back from the controls here. Cancel closes without copying them, so
    ''' edits made on any tab are discarded.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Call SetGeneralOptions()
        Call SetFileExtensions()
        Call SetFileProtocols()
        Call SetSiteURLs()
        Me.Close()

    End Sub


    ''' <summary>
    ''' One handler serves both colour buttons and picks its controls by button name. Renaming
    ''' either button in the designer requires changing these case labels.
    ''' </summary>
    Private Sub cmdColorLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColorLink.Click, cmdColorImage.Click

        Dim lngResult As Long
        Dim objLabel As Object, objTextBox As TextBox

        Select Case UCase(sender.name)
            Case "CMDCOLORLINK"
                objTextBox = txtColorLink
                objLabel = lblColorLink
            Case "CMDCOLORIMAGE"
                objTextBox = txtColorImage
                objLabel = lblColorImage
        End Select

        ' Set the existing color
        Try
            ' If the text box does not parse as an HTML colour, the dialog keeps whatever colour
            ' it last held.
            dlgColor.Color = ColorTranslator.FromHtml(objTextBox.Text)
        Catch ex As Exception
            ' Ignore errors 
        End Try

        ' Get the new color from the user
        lngResult = dlgColor.ShowDialog

        ' If they didn't select a new color, then leave the color
        ' unchanged
        If lngResult <> DialogResult.OK Then
            ' Do nothing
        Else
            ' Update the text 
            objTextBox.Text = ColorTranslator.ToHtml(dlgColor.Color)

            ' Display the color in the sample's background
            ' for the user to see 
            objLabel.BackColor = dlgColor.Color
        End If

    End Sub

    Private Function GetFileExtensions()
        Dim strExtension As String

        If Not Information.IsNothing(g_objSettings.m_strValidPageExtensions) Then

            ' Clear the text box where we list the file extensions
            txtSpiderExtensions.Clear()

            ' Add each file extension contained in the array to
            ' the end of the text box
            For Each strExtension In g_objSettings.m_strValidPageExtensions
                ' Every entry gets a trailing CrLf. The Trim on save removes the last one, so a
                ' round trip adds no blank entry.
                txtSpiderExtensions.AppendText(strExtension & vbCrLf)
            Next

        End If

    End Function

    Private Function SetFileExtensions()
        Dim aryExtensions() As String, strExtension As String
        Dim lngCounter As Long = 0

        ' Get the items in the file extensions textbox
        strExtension = Trim(txtSpiderExtensions.Text)

        ' Replace carraige return/linefeeds (entered when a user
        ' hit Enter) with the "|" pipe symbol - which is what we'll
        ' use to seperate entries
        strExtension = strExtension.Replace(vbCrLf, "|")
        strExtension = strExtension.Replace(vbLf, "|")

        ' Strip out any periods from the string
        strExtension = strExtension.Replace(".", "")

        ' Now loop through the extension list and add them to the 
        ' global options array
        If strExtension.Length <= 0 Then
            ' Empty text leaves a one-element array holding Nothing, not an empty array, so
            ' readers of this setting see one Nothing entry.
            ReDim g_objSettings.m_strValidPageExtensions(0)
        Else
            aryExtensions = strExtension.Split("|")
            If aryExtensions.Length <= 0 Then
                ReDim g_objSettings.m_strValidPageExtensions(0)
            Else
                ' Starts empty, so a list whose entries are all dropped replaces the old one.
                ReDim g_objSettings.m_strValidPageExtensions(0)
                For Each strExtension In aryExtensions
                    ' Trim any spare spaces from the extension
                    strExtension = Trim(strExtension)

                    ' Blank lines and one-character entries are dropped, so ".HTM|asp||x" keeps
                    ' only "htm" and "asp". Entries are lowercased.
                    If strExtension.Length > 1 Then

                        ' Redim the array and add the extension to the array
                        ReDim Preserve g_objSettings.m_strValidPageExtensions(lngCounter)

                        ' Add the extension to the array
                        g_objSettings.m_strValidPageExtensions(lngCounter) = LCase(strExtension)

                        ' Continue looping through the list
                        lngCounter = lngCounter + 1

                    End If
                Next
            End If
        End If

    End Function

    Private Function GetFileProtocols()
        Dim strProtocol As String

        If Not Information.IsNothing(g_objSettings.m_strValidPageProtocols) Then

            ' Clear the text box where we list the file protocols
            txtSpiderProtocols.Clear()

            ' Add each file protocol contained in the array to
            ' the end of the text box
            For Each strProtocol In g_objSettings.m_strValidPageProtocols
                txtSpiderProtocols.AppendText(strProtocol & vbCrLf)
            Next

        End If

    End Function

    Private Function SetFileProtocols()
        Dim aryProtocols() As String, strProtocol As String
        Dim lngCounter As Long = 0

        ' Get the items in the protocols textbox
        strProtocol = Trim(txtSpiderProtocols.Text)

        ' Replace carraige return/linefeeds (entered when a user
        ' hit Enter) with the "|" pipe symbol - which is what we'll
        ' use to seperate entries
        strProtocol = strProtocol.Replace(vbCrLf, "|")
        strProtocol = strProtocol.Replace(vbLf, "|")

        ' Strip out any periods from the string
        strProtocol = strProtocol.Replace(".", "")

        ' Now loop through the protocol list and add them to the 
        ' global options array
        If strProtocol.Length <= 0 Then
            ReDim g_objSettings.m_strValidPageProtocols(0)
        Else
            aryProtocols = strProtocol.Split("|")
            If aryProtocols.Length <= 0 Then
                ReDim g_objSettings.m_strValidPageProtocols(0)
            Else
                ' Starts empty, so a list whose entries are all dropped replaces the old one.
                ReDim g_objSettings.m_strValidPageProtocols(0)
                For Each strProtocol In aryProtocols
                    ' Trim any spare spaces from the protocol
                    strProtocol = Trim(strProtocol)

                    ' Same rule as for extensions: entries of one character or less are skipped
                    ' and the rest are lowercased.
                    If strProtocol.Length > 1 Then

                        ' Redim the array and add the protocol to the array
                        ReDim Preserve g_objSettings.m_strValidPageProtocols(lngCounter)

                        ' Add the protocol to the array
                        g_objSettings.m_strValidPageProtocols(lngCounter) = LCase(strProtocol)

                        ' Continue looping through the list
                        lngCounter = lngCounter + 1

                    End If
                Next
            End If
        End If

    End Function

    Private Function GetSiteURLs()
        Dim strSiteURL As String

        If Not Information.IsNothing(g_objSettings.m_strSiteURLs) Then

            ' Clear the text box where we list the site URLs
            txtSpiderSiteURLs.Clear()

            ' Add each site URL contained in the array to
            ' the end of the text box
            For Each strSiteURL In g_objSettings.m_strSiteURLs
                txtSpiderSiteURLs.AppendText(strSiteURL & vbCrLf)
            Next

        End If
    End Function

    Private Function SetSiteURLs()
        Dim aryUrlEntries() As String, strSiteURL As String
        Dim lngCounter As Long = 0

        ' Loop through the items in the Web Site URL textbox and add
        ' them to the Web Site URL array
        strSiteURL = Trim(txtSpiderSiteURLs.Text)

        ' Replace carraige return/linefeeds (entered when a user
        ' hit Enter) with the "|" pipe symbol - which is what we'll
        ' use to seperate entries
        strSiteURL = strSiteURL.Replace(vbCrLf, "|")
        strSiteURL = strSiteURL.Replace(vbLf, "|")

        ' Strip out any spaces from the string
        strSiteURL = strSiteURL.Replace(" ", "")

        ' Now loop through the site URL list and add them to the 
        ' global options array
        If strSiteURL.Length <= 0 Then
            ReDim g_objSettings.m_strSiteURLs(0)
        Else
            aryUrlEntries = strSiteURL.Split("|")
            If aryUrlEntries.Length <= 0 Then
                ReDim g_objSettings.m_strSiteURLs(0)
            Else
                ' Starts empty, so a list whose entries are all dropped replaces the old one.
                ReDim g_objSettings.m_strSiteURLs(0)
                For Each strSiteURL In aryUrlEntries
                    ' Trim any spare spaces from the URL
                    strSiteURL = Trim(strSiteURL)

                    If strSiteURL.Length > 1 Then

                        ' Redim the array and add the site to the array
                        ReDim Preserve g_objSettings.m_strSiteURLs(lngCounter)

                        ' Add the site to the array
                        g_objSettings.m_strSiteURLs(lngCounter) = LCase(strSiteURL)

                        ' Continue looping through the list
                        lngCounter = lngCounter + 1

                    End If
                Next
            End If
        End If
    End Function

    Private Function GetGeneralOptions()
        '
        '   Display program options
        '

        lstGeneralSettings.SetItemChecked(0, g_objSettings.m_blnAutoSaveResults)
        ' Indexes 0 to 3 follow the order of the items added to lstGeneralSettings in the
        ' designer. Reordering those items means changing both this and SetGeneralOptions.
        lstGeneralSettings.SetItemChecked(1, g_objSettings.m_blnBeepOnBrokenLink)
        lstGeneralSettings.SetItemChecked(2, g_objSettings.m_blnPauseScanOnNetworkError)
        lstGeneralSettings.SetItemChecked(3, g_objSettings.m_blnRetryScanOnNetworkError)
        chkAutoAddSiteURL.Checked = g_objSettings.m_blnAutoAddSiteURL
        txtColorLink.Text = g_objSettings.m_strColorLinkHighlight
        ' FromHtml is not guarded here, so a stored colour that is not a valid HTML colour string
        ' makes the form's Load fail.
        lblColorLink.BackColor = ColorTranslator.FromHtml(g_objSettings.m_strColorLinkHighlight)
        txtColorImage.Text = g_objSettings.m_strColorImageHighlight
        lblColorImage.BackColor = ColorTranslator.FromHtml(g_objSettings.m_strColorImageHighlight)
        txtPathResults.Text = g_objSettings.m_strSaveResultsPath
        txtPathSource.Text = g_objSettings.m_strSaveSourcePath

    End Function

    Private Function SetGeneralOptions()
        '
        ' Get program options and save them to the main
        ' settings file
        '

        g_objSettings.m_blnAutoSaveResults = lstGeneralSettings.GetItemChecked(0)
        g_objSettings.m_blnBeepOnBrokenLink = lstGeneralSettings.GetItemChecked(1)
        g_objSettings.m_blnPauseScanOnNetworkError = lstGeneralSettings.GetItemChecked(2)
        g_objSettings.m_blnRetryScanOnNetworkError = lstGeneralSettings.GetItemChecked(3)
        g_objSettings.m_blnAutoAddSiteURL = chkAutoAddSiteURL.Checked
        ' Colours are stored uppercased, so "#ff0000" is saved as "#FF0000".
        g_objSettings.m_strColorLinkHighlight = txtColorLink.Text.ToUpper
        g_objSettings.m_strColorImageHighlight = txtColorImage.Text.ToUpper
        g_objSettings.m_strSaveResultsPath = txtPathResults.Text
        g_objSettings.m_strSaveSourcePath = txtPathSource.Text

    End Function

    Private Sub lbLinkRegister_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbLinkRegister.LinkClicked

        ' Opens the registration page in the user's default browser.
        Process.Start("http://www.sybefen.example/shareware/web_spider_link_checker.html")

    End Sub

    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click

        '
        ' Verify and register the user if their serial number is correct
        '

        Dim strLicenseKey As String

        Try

            ' Get the serial number the user enters
            strLicenseKey = CType(txtLicenseKey.Text, String)
            ' The key is trimmed before checking, so spaces typed around the key do not fail the
            ' check.
            strLicenseKey = strLicenseKey.Trim

            ' Now check the key
            g_objSettings.CheckLK(strLicenseKey)

            ' CheckLK reports its result through m_blnRegistered, so this flag is read after the
            ' call rather than using a return value.
            If Not g_objSettings.m_blnRegistered Then
                ' Registration failed
                MsgBox("Registration failed. The license key was invalid.", MsgBoxStyle.Exclamation, "Registration Failed")
            Else
                ' Registration succeeded
                MsgBox("Registration Successful." & vbCrLf & "Thank you for purchasing SybeFen SiteScan!", MsgBoxStyle.Information, "Registration Succeeded")

                ' Registered - so don't allow things to be clicked
                txtLicenseKey.Enabled = False
                cmdRegister.Enabled = False

            End If

        Catch exError As Exception

            ' Any exception during the check is reported as error 1000. The form stays open and
            ' the controls stay enabled.
            clsErrorHandler.ReportHandledError(1000)
        End Try

    End Sub


    ''' <summary>
    ''' Items 2 and 3 (pause on network error and retry after 10 seconds) are exclusive: checking
    ''' one clears the other, so at most one reaches g_objSettings. The space key toggles the
    ''' selected item without a selection change, so key releases run this too.
    ''' </summary>
    Private Sub lstGeneralSettings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGeneralSettings.SelectedIndexChanged, lstGeneralSettings.KeyUp

        Select Case lstGeneralSettings.SelectedIndex
            Case 2
                If lstGeneralSettings.GetItemChecked(2) = True Then
                    lstGeneralSettings.SetItemChecked(3, False)
                End If
            Case 3
                If lstGeneralSettings.GetItemChecked(3) = True Then
                    lstGeneralSettings.SetItemChecked(2, False)
                End If
        End Select

    End Sub

    Private Sub cmdBrowseFolderResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseFolderResults.Click

        Dim lngResult As Long

        Try
            dlgFolderBrowse.Description = "Please select a default folder where SiteScan should save your scan results..."
            ' If the path is empty or does not exist, the dialog opens at its default folder. Any
            ' exception is swallowed and the text box keeps its old value.
            dlgFolderBrowse.SelectedPath = txtPathResults.Text
            lngResult = dlgFolderBrowse.ShowDialog
            ' MsgBoxResult.Ok and DialogResult.OK share the value 1, so this tests whether the
            ' user pressed OK.
            If lngResult = MsgBoxResult.Ok Then
                txtPathResults.Text = dlgFolderBrowse.SelectedPath
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmdBrowseFolderSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseFolderSource.Click

        Dim lngResult As Long

        Try
            dlgFolderBrowse.Description = "Please select a default folder where SiteScan should save source code..."
            ' Same pattern as the results folder: the text box changes only when the user confirms
            ' a folder.
            dlgFolderBrowse.SelectedPath = txtPathSource.Text
            lngResult = dlgFolderBrowse.ShowDialog
            If lngResult = MsgBoxResult.Ok Then
                txtPathSource.Text = dlgFolderBrowse.SelectedPath
            End If
        Catch ex As Exception
        End Try

    End Sub
End Class
