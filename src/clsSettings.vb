' Holds the application's options, licence state and trial countdown as public fields, and reads
' and writes the options as XML in a file beside the executable; shared path and file helpers sit
' alongside. Construction drives the flow: it reads the file when present or fills in defaults,
' then builds the key list and matches the stored key against it. When no key matches, it computes
' remaining trial days from the start folder's creation time. SaveXMLSettings and LoadXMLSettings
' both use m_strSettingsPath, which only the constructor sets. Failures become Boolean results or
' messages through clsErrorHandler rather than exceptions.
Imports System
Imports System.Collections
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class clsSettings

    ''' <summary>
    ''' Field initialisers run before the constructor body. The trailing backslash lets a file name
    ''' be appended directly.
    ''' </summary>
    Public m_strSaveTempPath As String = Application.StartupPath & "\temp\"

    Private m_strSettingsPath As String
    ''' <summary>
    ''' Starts False and is set True only by a matching CheckLK; the constructor runs
    ''' CheckTrialPeriod only while it is still False.
    ''' </summary>
    Public m_blnRegistered As Boolean = False
    ''' <summary>
    ''' Whole days left as set by CheckTrialPeriod; zero until then and negative once the end date
    ''' has passed.
    ''' </summary>
    Public m_lngTrialDaysRemaining As Long

    'Login Settings
    Public m_strLicenseKey As String

    'Enterprise Settings
    Public m_lngMaxURLs As Long

    'Options
    Public m_strStartURI As String
    ''' <summary>
    ''' Each of these arrays is saved as one pipe-separated string, so an entry containing | would
    ''' come back as two entries on the next load.
    ''' </summary>
    Public m_strValidPageProtocols() As String
    Public m_strValidPageExtensions() As String
    Public m_strSiteURLs() As String
    Public m_blnAutoAddSiteURL As Boolean

    Public m_blnAutoSaveResults As Boolean
    Public m_blnBeepOnBrokenLink As Boolean
    Public m_blnPauseScanOnNetworkError As Boolean
    Public m_blnRetryScanOnNetworkError As Boolean

    Public m_strColorLinkHighlight As String
    Public m_strColorImageHighlight As String

    Public m_strSaveResultsPath As String
    Public m_strSaveSourcePath As String

    ''' <summary>
    ''' Filled by LoadLK and searched by CheckLK. Each LoadLK call appends, so calling it again adds
    ''' duplicates.
    ''' </summary>
    Public ma_strLKCHK As New ArrayList

    ''' <summary>
    ''' Ends in one of three states: file read, key checked and trial computed; no file, so defaults
    ''' used and then the same checks; or the load returned False or anything threw, which jumps to
    ''' LoadFromDefault. That last path resets options to defaults and shows the load-failed message
    ''' without running LoadLK, CheckLK or CheckTrialPeriod. m_blnRegistered therefore stays False
    ''' and m_lngTrialDaysRemaining stays 0.
    ''' </summary>
    Public Sub New()

        Dim blnOK As Boolean = True

        Try

            'Get the settings string from XML file.
            m_strSettingsPath = Application.StartupPath & "\sitescan.xml"

            blnOK = clsSettings.FileExists(m_strSettingsPath)
            If blnOK Then

                blnOK = LoadXMLSettings()
                ' A failed load can leave some fields already assigned from the file.
                ' LoadDefaultSettings overwrites every one of them, so the result is a consistent
                ' default set.
                If blnOK = False Then GoTo LoadFromDefault

                'Create License Key Array.
                LoadLK()

                'Then Check License Key Against Array.
                CheckLK(m_strLicenseKey)

                ' CheckLK must follow LoadLK so the list is filled, and this test reads the flag
                ' CheckLK has just set.
                If m_blnRegistered = False Then CheckTrialPeriod()

            Else

                'No XML file - so load defaults.
                LoadDefaultSettings()

                'Create License Key Array.
                LoadLK()

                'Then Check License Key Against Array.
                CheckLK(m_strLicenseKey)

                'If not registered then create trial period.
                If m_blnRegistered = False Then CheckTrialPeriod()
            End If

        Catch ex As Exception

            GoTo LoadFromDefault

        End Try

        ' Without this exit, a successful construction would fall through into the default-reset
        ' code below.
        Exit Sub

LoadFromDefault:
        LoadDefaultSettings()
        clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_SettingXMLLoadFailed)

    End Sub

    ''' <summary>
    ''' Appends the fixed accepted keys to ma_strLKCHK; CheckLK compares against whatever this
    ''' leaves there.
    ''' </summary>
    Private Sub LoadLK()

        Try

            'Build array to hold valid Licence Key values.
            ma_strLKCHK.Add("XXXX-XXXX-XXXX-0001")
            ma_strLKCHK.Add("XXXX-XXXX-XXXX-0002")
            ma_strLKCHK.Add("XXXX-XXXX-XXXX-0003")
            ma_strLKCHK.Add("XXXX-XXXX-XXXX-0004")
            ma_strLKCHK.Add("XXXX-XXXX-XXXX-0005")

        Catch ex As Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_UnexpectedError)
        End Try

    End Sub

    ''' <summary>
    ''' Compares strLK with each stored key, ignoring case. On a match it stores the key
    ''' upper-cased, sets m_blnRegistered and returns True. m_blnRegistered is cleared first, so an
    ''' earlier success never survives a later failed check. Nothing, an empty string, or any key
    ''' not in the list returns False. If LoadLK has not run, the list is empty, the loop never
    ''' executes and the result is False.
    ''' </summary>
    Function CheckLK(ByVal strLK As String) As Boolean

        Dim blnOK As Boolean = False
        Dim lngCount As Long

        Try
            m_blnRegistered = False
            If IsNothing(strLK) Then GoTo ErrTrap

            For lngCount = 0 To ma_strLKCHK.Count - 1
                ' ArrayList items come back as Object, hence ToString before ToUpper. The Long
                ' counter is narrowed to the Integer index implicitly.
                If ma_strLKCHK(lngCount).ToString.ToUpper = strLK.ToUpper Then
                    m_strLicenseKey = strLK.ToUpper
                    m_blnRegistered = True
                    blnOK = True
                    ' Exit Try leaves the loop and continues at Return blnOK, which now holds
                    ' True.
                    Exit Try
                End If
            Next

        Catch ex As Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_UnexpectedError)
            GoTo ErrTrap
        End Try

        Return blnOK

ErrTrap:
        m_blnRegistered = False
        blnOK = False
        Return blnOK

    End Function

    ''' <summary>
    ''' Sets m_lngTrialDaysRemaining from the gap between now and the folder creation time plus 11
    ''' days. TimeSpan.Days truncates toward zero. A folder created 3 days 2 hours ago gives an end
    ''' 7 days 22 hours ahead, so 7. An end 30 hours past gives -1.
    ''' </summary>
    Function CheckTrialPeriod() As Boolean

        Dim blnOK As Boolean = False

        Try

            Dim dteEndDate As Date
            ' The helper returns Object, so CDate converts it to a Date. If the helper fails it
            ' returns a time 31 days back, giving an end date 20 days past and a negative count.
            dteEndDate = CDate(GetInstallationFolderDate()).AddDays(11)

            Dim myTime As TimeSpan = dteEndDate.Subtract(Now())
            m_lngTrialDaysRemaining = myTime.Days

        Catch ex As Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_UnexpectedError)
            GoTo ErrTrap
        End Try

        Return blnOK

ErrTrap:
        m_blnRegistered = False
        blnOK = False
        Return blnOK

    End Function

    ''' <summary>
    ''' Resets every field LoadXMLSettings can read, plus the licence key, to fixed values. It
    ''' leaves m_blnRegistered, the trial count and the settings path untouched.
    ''' </summary>
    Public Sub LoadDefaultSettings()

        Try

            m_strLicenseKey = ""

            m_lngMaxURLs = 100

            m_strStartURI = "http://"

            ReDim m_strValidPageProtocols(1)
            m_strValidPageProtocols(0) = "http"
            m_strValidPageProtocols(1) = "https"

            ReDim m_strValidPageExtensions(9)
            m_strValidPageExtensions(0) = "html"
            m_strValidPageExtensions(1) = "php"
            m_strValidPageExtensions(2) = "asp"
            m_strValidPageExtensions(3) = "htm"
            m_strValidPageExtensions(4) = "jsp"
            m_strValidPageExtensions(5) = "shtml"
            m_strValidPageExtensions(6) = "php3"
            m_strValidPageExtensions(7) = "aspx"
            m_strValidPageExtensions(8) = "pl"
            m_strValidPageExtensions(9) = "cfm"

            ReDim m_strSiteURLs(2)
            m_strSiteURLs(0) = "http://www.download.com"
            m_strSiteURLs(1) = "http://www.bbc.co.uk"
            m_strSiteURLs(2) = "http://www.ebay.com"
            m_blnAutoAddSiteURL = True

            m_blnAutoSaveResults = True
            m_blnBeepOnBrokenLink = True
            m_blnPauseScanOnNetworkError = False
            m_blnRetryScanOnNetworkError = True

            m_strColorLinkHighlight = "YELLOW"
            m_strColorImageHighlight = "BLUE"

            m_strSaveResultsPath = Application.StartupPath & "\Saved Results"
            m_strSaveSourcePath = Application.StartupPath & "\Saved Pages"

        Catch ex As Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_UnexpectedError)
        End Try

    End Sub

    ''' <summary>
    ''' Writes each option as a child of a single Settings root, using the same element names
    ''' LoadXMLSettings matches. The writer replaces any existing file at m_strSettingsPath and is
    ''' closed in Finally either way. Any exception returns False instead of propagating.
    ''' </summary>
    Public Function SaveXMLSettings() As Boolean

        Dim blnOK As Boolean = True

        Dim objEnc As Text.Encoding = Nothing
        Dim objXT As XmlTextWriter
        Dim strExt, strSplit As String

        Dim strProt, strSplit2 As String

        Dim strSplit3 As String
        Dim strURL As String

        Try

            objXT = New XmlTextWriter(m_strSettingsPath, objEnc)

            With objXT
                .WriteStartDocument()  'Set start of file.

                .WriteStartElement("Settings") 'Declare ROOT node of XML file.

                .WriteStartElement("m_strLicenseKey")
                .WriteString(m_strLicenseKey)
                .WriteEndElement()
                .WriteStartElement("m_lngMaxURLs")
                ' Long and Boolean values convert implicitly to text such as 100 or True, which
                ' CLng and CBool read back on load.
                .WriteString(m_lngMaxURLs)
                .WriteEndElement()
                .WriteStartElement("m_strStartURI")
                .WriteString(m_strStartURI)
                .WriteEndElement()
                .WriteStartElement("m_blnAutoAddSiteURL")
                .WriteString(m_blnAutoAddSiteURL)
                .WriteEndElement()
                .WriteStartElement("m_strColorLinkHighlight")
                .WriteString(m_strColorLinkHighlight)
                .WriteEndElement()
                .WriteStartElement("m_strColorImageHighlight")
                .WriteString(m_strColorImageHighlight)
                .WriteEndElement()

                ' strSplit starts as Nothing, which concatenation treats as empty, so html and php
                ' build html|php|. TrimEnd, given that final pipe, strips trailing pipes, leaving
                ' html|php. With an empty array strSplit stays Nothing, indexing it throws, and
                ' the save returns False.
                For Each strExt In m_strValidPageExtensions
                    strSplit += strExt & "|"
                Next
                strSplit = strSplit.TrimEnd(strSplit(strSplit.Length - 1)) ' Removes the last "|" from the string.
                .WriteStartElement("m_strValidPageExtensions")
                .WriteString(strSplit)
                .WriteEndElement()

                For Each strProt In m_strValidPageProtocols
                    strSplit2 += strProt & "|"
                Next
                strSplit2 = strSplit2.TrimEnd(strSplit2(strSplit2.Length - 1)) ' Removes the last "|" from the string.
                .WriteStartElement("m_strValidPageProtocols")
                .WriteString(strSplit2)
                .WriteEndElement()

                For Each strURL In m_strSiteURLs
                    strSplit3 &= strURL & "|"
                Next
                strSplit3 = strSplit3.TrimEnd(strSplit3(strSplit3.Length - 1)) ' Removes the last "|" from the string.
                .WriteStartElement("m_strSiteURLs")
                .WriteString(strSplit3)
                .WriteEndElement()

                .WriteStartElement("m_blnAutoSaveResults")
                .WriteString(m_blnAutoSaveResults)
                .WriteEndElement()
                .WriteStartElement("m_blnBeepOnBrokenLink")
                .WriteString(m_blnBeepOnBrokenLink)
                .WriteEndElement()
                .WriteStartElement("m_blnPauseScanOnNetworkError")
                .WriteString(m_blnPauseScanOnNetworkError)
                .WriteEndElement()
                .WriteStartElement("m_blnRetryScanOnNetworkError")
                .WriteString(m_blnRetryScanOnNetworkError)
                .WriteEndElement()

                .WriteStartElement("m_strSaveResultsPath")
                .WriteString(m_strSaveResultsPath)
                .WriteEndElement()
                .WriteStartElement("m_strSaveSourcePath")
                .WriteString(m_strSaveSourcePath)
                .WriteEndElement()

                .WriteEndElement() 'End of ROOT node.
                .WriteEndDocument() 'End of file.
                .Flush()
            End With

        Catch ex As Exception
            GoTo ErrTrap
        Finally
            ' objXT is still Nothing if its constructor threw, so this check prevents a second
            ' exception here.
            If Not objXT Is Nothing Then objXT.Close()
        End Try

        Return blnOK

ErrTrap:
        blnOK = False
        Return blnOK

    End Function

    ''' <summary>
    ''' Streams through the file node by node. For each non-empty element other than the root, it
    ''' steps one node to the element's text and assigns that text to the field with the matching
    ''' name. Names are compared upper-cased, so element case does not matter, and unknown names are
    ''' ignored. A bad number or Boolean makes CLng or CBool throw, which ends the loop and returns
    ''' False with earlier fields already set.
    ''' </summary>
    Public Function LoadXMLSettings() As Boolean

        Dim blnOK As Boolean = True

        Dim objXT As XmlTextReader
        Dim strNodeName As String

        Try

            objXT = New XmlTextReader(m_strSettingsPath)

            Do While objXT.Read

                If objXT.NodeType = XmlNodeType.Element Then

                    strNodeName = UCase(objXT.Name)
                    If objXT.IsEmptyElement = False And UCase(objXT.Name) <> UCase("Settings") Then

                        ' After this Read, Value holds the element's text. For
                        ' <m_lngMaxURLs>250</m_lngMaxURLs>, strNodeName is M_LNGMAXURLS and Value
                        ' is 250.
                        objXT.Read()

                        If strNodeName = UCase("m_strLicenseKey") Then m_strLicenseKey = objXT.Value
                        If strNodeName = UCase("m_lngMaxURLs") Then m_lngMaxURLs = CLng(objXT.Value)
                        If strNodeName = UCase("m_strStartURI") Then m_strStartURI = objXT.Value
                        If strNodeName = UCase("m_blnAutoSaveResults") Then m_blnAutoSaveResults = CBool(objXT.Value)
                        If strNodeName = UCase("m_blnBeepOnBrokenLink") Then m_blnBeepOnBrokenLink = CBool(objXT.Value)
                        If strNodeName = UCase("m_blnPauseScanOnNetworkError") Then m_blnPauseScanOnNetworkError = CBool(objXT.Value)
                        If strNodeName = UCase("m_blnRetryScanOnNetworkError") Then m_blnRetryScanOnNetworkError = CBool(objXT.Value)
                        If strNodeName = UCase("m_blnAutoAddSiteURL") Then m_blnAutoAddSiteURL = CBool(objXT.Value)

                        If strNodeName = UCase("m_strColorLinkHighlight") Then m_strColorLinkHighlight = objXT.Value
                        If strNodeName = UCase("m_strColorImageHighlight") Then m_strColorImageHighlight = objXT.Value

                        If strNodeName = UCase("m_strSaveResultsPath") Then m_strSaveResultsPath = objXT.Value
                        If strNodeName = UCase("m_strSaveSourcePath") Then m_strSaveSourcePath = objXT.Value

                        ' Unlike the scalar fields, a failure while rebuilding a list is
                        ' swallowed, and loading continues with the next element.
                        Try 'Nested Try - only skip on this Try block.
                            If strNodeName = UCase("m_strValidPageExtensions") Then
                                Dim lngCount As Long = 0
                                Dim strArray() As String
                                Dim strExt As String

                                ' Entries are trimmed and kept only when longer than one
                                ' character, then lower-cased into an array grown one slot at a
                                ' time. For example, html| php |x yields html and php. If no entry
                                ' survives, the array keeps its previous contents.
                                strArray = objXT.Value.Split("|"c)

                                If strArray.Length <= 0 Then
                                    ReDim m_strValidPageExtensions(0)
                                Else
                                    For Each strExt In strArray
                                        strExt = Trim(strExt)
                                        If strExt.Length > 1 Then
                                            ReDim Preserve m_strValidPageExtensions(lngCount)
                                            m_strValidPageExtensions(lngCount) = LCase(strExt)
                                            lngCount += 1
                                        End If
                                    Next
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                        Try 'Nested Try - only skip on this Try block.
                            If strNodeName = UCase("m_strValidPageProtocols") Then
                                Dim lngCount As Long = 0
                                Dim strArray() As String
                                Dim strExt As String

                                strArray = objXT.Value.Split("|"c)

                                If strArray.Length <= 0 Then
                                    ReDim m_strValidPageExtensions(0)
                                Else
                                    For Each strExt In strArray
                                        strExt = Trim(strExt)
                                        If strExt.Length > 1 Then
                                            ReDim Preserve m_strValidPageProtocols(lngCount)
                                            m_strValidPageProtocols(lngCount) = LCase(strExt)
                                            lngCount += 1
                                        End If
                                    Next
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                        Try 'Nested Try - only skip on this Try block.
                            If strNodeName = UCase("m_strSiteURLs") Then
                                Dim lngCount As Long = 0
                                Dim strArray() As String
                                Dim strExt As String

                                strArray = objXT.Value.Split("|"c)

                                If strArray.Length <= 0 Then
                                    ReDim m_strSiteURLs(0)
                                Else
                                    For Each strExt In strArray
                                        strExt = Trim(strExt)
                                        If strExt.Length > 1 Then
                                            ReDim Preserve m_strSiteURLs(lngCount)
                                            ' Site URLs are lower-cased too, so a saved URL comes
                                            ' back in lower case.
                                            m_strSiteURLs(lngCount) = LCase(strExt)
                                            lngCount += 1
                                        End If
                                    Next
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                    End If
                End If
            Loop

        Catch ex As Exception
            GoTo ErrTrap
        Finally
            objXT.Close()
        End Try

        Return blnOK

ErrTrap:
        blnOK = False
        Return blnOK

    End Function

    ''' <summary>
    ''' Returns whether a file exists at the path. A missing file, or a path naming a directory,
    ''' gives False quietly. A path FileInfo rejects, such as an empty string, shows the
    ''' unexpected-error message and also gives False.
    ''' </summary>
    Public Shared Function FileExists(ByVal strFilePath As String) As Boolean

        Dim objFileInfo As FileInfo
        Dim blnOK As Boolean = False

        Try
            objFileInfo = New FileInfo(strFilePath)
            blnOK = objFileInfo.Exists
        Catch ex As Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_UnexpectedError)
            GoTo ErrTrap
        End Try

        Return blnOK

ErrTrap:
        blnOK = False
        Return blnOK

    End Function

    ''' <summary>
    ''' Returns the text after the last backslash: C:\a\b.xml gives b.xml, and a string with no
    ''' backslash comes back whole. A path ending in a backslash gives an empty string, and Nothing
    ''' also gives an empty string with no message.
    ''' </summary>
    Public Shared Function GetFilenameFromPath(ByVal strPath As String) As String

        Dim strAry() As String

        Try
            strAry = strPath.Split("\")
            GetFilenameFromPath = strAry(strAry.Length - 1)
        Catch ex As Exception
            GoTo ErrTrap
        End Try
        Exit Function

ErrTrap:
        GetFilenameFromPath = ""
        Exit Function

    End Function

    ''' <summary>
    ''' Joins every backslash-separated part except the last, each followed by a backslash:
    ''' C:\a\b.xml gives C:\a\, and a string with no backslash gives an empty string. Its result
    ''' concatenated with GetFilenameFromPath's rebuilds the input. A failure here also shows a
    ''' message, unlike in that function.
    ''' </summary>
    Public Shared Function GetDirectoryFromPath(ByVal strPath As String) As String

        Dim strAry() As String
        Dim lngCount As Long = 0

        GetDirectoryFromPath = ""

        Try
            strAry = strPath.Split("\")
            For lngCount = 0 To strAry.Length - 2
                GetDirectoryFromPath = GetDirectoryFromPath & strAry(lngCount) & "\"
            Next
        Catch ex As Exception
            clsErrorHandler.ReportHandledError(clsErrorHandler.mc_ERR_UnexpectedError)
            GoTo ErrTrap
        End Try

        Exit Function

ErrTrap:
        GetDirectoryFromPath = ""
        Exit Function

    End Function

    ''' <summary>
    ''' Returns the creation time of the startup folder, as Object since no return type is declared.
    ''' On failure it returns a time 31 days back, which CheckTrialPeriod turns into an end date
    ''' already past.
    ''' </summary>
    Public Shared Function GetInstallationFolderDate()

        Dim dtePrevDate As Date = Now.AddDays(-31)   'Ensures if this process fails this is already expired.

        Try
            Dim objDir As DirectoryInfo
            Dim dteInstallDate As Date

            objDir = New DirectoryInfo(Application.StartupPath)
            dteInstallDate = objDir.CreationTime

            Return dteInstallDate

        Catch ex As Exception
            Return dtePrevDate
        End Try
    End Function
End Class
