' Maps the application's numeric error codes to message boxes, and separately checks e-mail
' address format. Callers pass one of the Friend constants below to the shared ReportHandledError,
' which builds a caption and prompt for that code and shows them. No state is kept between calls,
' so it can be called from anywhere, including from inside other Catch blocks as clsSettings does.
' IsValidEmail is an independent shared regex test.
Imports System
Imports System.IO
Imports System.Text.RegularExpressions
Public Class clsErrorHandler

    ''' <summary>
    ''' Codes are Friend, so only this assembly can name them. ReportHandledError takes a Long, and
    ''' any value without its own Case, this one included, gets the generic unexpected-error
    ''' message.
    ''' </summary>
    Friend Const mc_ERR_UnexpectedError As Integer = 1000            'An internal unexpected error.
    Friend Const mc_ERR_ReadFromDiskFailed As Integer = 1001         'Could not open a disk file.
    Friend Const mc_ERR_FileNotFound As Integer = 1002               'A disk file was not found.
    Friend Const mc_ERR_WriteToDiskFailed As Integer = 1005          'Could not save a disk file.
    Friend Const mc_ERR_SMTPMailFailed As Integer = 1010             'Could not send SMTP email.

    Friend Const mc_ERR_SettingXMLLoadFailed As Integer = 1020       'Error loading settings XML file.
    Friend Const mc_ERR_SettingXMLSaveFailed As Integer = 1021       'Error saving settings XML file.
    Friend Const mc_ERR_ResultsXMLLoadFailed As Integer = 1022       'Error loading results XML file.
    Friend Const mc_ERR_ResultsXMLSaveFailed As Integer = 1023       'Error saving results XML file.

    Friend Const mc_ERR_SettingsApplyFailed As Integer = 1024        'Could not apply settings.
    Friend Const mc_ERR_ResultsAutoSaveFailed As Integer = 1025      'Could not automatically save results.

    Friend Const mc_ERR_SpiderThreadBusy As Integer = 1030           'Could not start a new spider thread due to existing spider thread still being active.
    Friend Const mc_ERR_SpiderBranchFailed As Integer = 1031         'Error trying to begin branch spidering a URL.

    Friend Const mc_ERR_InvalidURIFromLinkList As Integer = 1040     'Invalid URI from link list.
    Friend Const mc_ERR_InvalidURIFromUser As Integer = 1041         'Invalid URI passed from user.

    Friend Const mc_ERR_AnalyseURLFailed As Integer = 1050           'Error analysing URLs.

    ''' <summary>
    ''' Shows one modal message box for the given code and returns once the user dismisses it. The
    ''' caption is the fixed prefix in strMsg plus a short title, and every branch uses the
    ''' exclamation style with the default OK button. Any exception, such as one raised while
    ''' displaying the box, is swallowed so that reporting an error cannot raise a second one inside
    ''' the caller's handler.
    ''' </summary>
    Public Shared Sub ReportHandledError(ByVal lngErrorCode As Long)

        Dim strMsg As String = "SiteScan - "
        Dim strText As String = ""
        Dim intButtons As Integer = 0

        Try
            ' Each Case matches one constant exactly, so their order does not matter. A new code
            ' needs both a constant above and a Case here, or it falls through to Case Else.
            Select Case lngErrorCode
                Case clsErrorHandler.mc_ERR_InvalidURIFromLinkList
                    strMsg += "Invalid Link Selection"
                    strText = "Please select a valid link from the list and try again."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_InvalidURIFromUser
                    strMsg += "Invalid URL"
                    strText = "The Start Page URL does not appear to be valid." & vbCrLf & "Please check the address and try again."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_SpiderThreadBusy
                    strMsg += "Finishing Last Request"
                    strText = "The SiteScan engine is busy with the last request. Please wait a moment and try again."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_SpiderBranchFailed
                    strMsg += "Scan From URL Failed"
                    strText = "Sorry, unable to scan from the selected URL at this time."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_ReadFromDiskFailed
                    strMsg += "Unable To Read File"
                    strText = "The selected file could not be read. Check the source file is not already open and try again."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_WriteToDiskFailed
                    strMsg += "Unable To Save File"
                    strText = "The selected file could not be saved to disk. Check the target file is not already open and try again."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_FileNotFound
                    strMsg += "File Not Found"
                    strText = "The selected file could not be found." & vbCrLf & "Check it has not been moved or deleted and try again."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_SMTPMailFailed
                    strMsg += "SMTP Email Failed"
                    strText = "Unable to send email via your SMTP email account." & vbCrLf & "Please check that your SMTP (outgoing) server address, username and password are correct and try again." & vbCrLf & vbCrLf & "If you are unsure of your settings, please contact your ISP or network administrator for details."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_SettingXMLLoadFailed
                    strMsg += "Load Settings Failed"
                    strText = "Application settings could not be loaded." & vbCrLf & vbCrLf & "The default settings have been used instead." & vbCrLf & "To correct, modify the settings in the Options window and click OK to recreate the settings file."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_SettingXMLSaveFailed
                    strMsg += "Save Settings Failed"
                    strText = "Application settings could not be saved." & vbCrLf & vbCrLf & "Check the disk is not full or write protected and try again."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_SettingsApplyFailed
                    strMsg += "Error Loading Preferences"
                    strText = "Not all preferences were successfully loaded." & vbCrLf & vbCrLf & "You may wish to check your settings from the [Edit | Preferences] menu."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_ResultsXMLSaveFailed
                    strMsg += "Save Results Failed"
                    strText = "The results could not be saved." & vbCrLf & "Check the disk or file is not read only and try again."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_ResultsAutoSaveFailed
                    strMsg += "AutoSave Results Failed"
                    strText = "The results could not be automatically saved." & vbCrLf & "Check the file is not in use or the disk read only and try again."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_ResultsXMLLoadFailed
                    strMsg += "Load Results Failed"
                    strText = "The results could not be loaded." & vbCrLf & "Check this is a valid SiteScan file and that it is not open elsewhere."
                    intButtons = MsgBoxStyle.Exclamation
                Case clsErrorHandler.mc_ERR_AnalyseURLFailed
                    strMsg += "Preview URL Failed"
                    strText = "Sorry, the selected URL could not be previewed at this time."
                    intButtons = MsgBoxStyle.Exclamation
                ' Reached by mc_ERR_UnexpectedError and by any unknown number, for example 9999,
                ' so a caller always gets some message.
                Case Else
                    strMsg += "Unexpected Error"
                    strText = "Sorry, an unexpected error occured. Click OK to try again." & vbCrLf & vbCrLf & "If the problem persists, please check your network connection then stop and restart SiteScan."
                    intButtons = MsgBoxStyle.Exclamation
            End Select

            ' MsgBox takes prompt, style, then title, so strText becomes the body and strMsg the
            ' window caption. intButtons holds the MsgBoxStyle value as an Integer and is
            ' converted back implicitly.
            MsgBox(strText, intButtons, strMsg)

        Catch ex As Exception
            'Fail Silently
        End Try

    End Sub

    Public Shared Function IsValidEmail(ByVal strIn As String) As Boolean
        ' Return true if strIn is in valid e-mail format.
        Return Regex.IsMatch(strIn, "^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$")
    End Function

End Class
