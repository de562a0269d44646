Imports System.Reflection
Imports System.Xml

''' <summary>
''' Jobs 1, 6, 11 and 14: the main window, its result list and its menus.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' The first cell becomes the item's text and the rest its sub-items in order, so cell
    ''' positions match the list's column indexes.
    ''' </summary>
    Private Shared Sub AddRow(ByVal frm As frmMain, ByVal ParamArray strCells() As String)
        Dim objItem As ListViewItem = frm.lsvLinks.Items.Add(strCells(0))
        For Each strCell As String In strCells.Skip(1)
            objItem.SubItems.Add(strCell)
        Next
    End Sub

    <Fact>
    Public Sub Job1_StartLoadsTheSettingsIntoTheWindow()
        Using frm As frmMain = OpenMain()
            Assert.Equal(g_objSettings.m_strSiteURLs, frm.cmbURI.Items.Cast(Of String).ToArray())
            Assert.Equal(g_objSettings.m_strSiteURLs(0), frm.cmbURI.Text)
            ' spnMaxURLs.Value is a Decimal, hence the D suffix on the expected value.
            Assert.Equal(100D, frm.spnMaxURLs.Value)
            Assert.Contains("days remaining", frm.Text)
            Assert.True(frm.cmdCheckLinks.Enabled)

            ' Ctrl+X in the address box is left to the text (Cut), not taken by a menu item.
            Dim objKey As Message = Message.Create(frm.cmbURI.Handle, &H100, New IntPtr(Keys.X), IntPtr.Zero)
            ' ProcessCmdKey is protected, so it is reached through reflection; &H100 is the
            ' key-down message, and False means no shortcut consumed the key.
            Dim objCmdKey As MethodInfo = GetType(Control).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance)
            Assert.False(objCmdKey.Invoke(frm.cmbURI, {objKey, Keys.Control Or Keys.X}))
            Assert.True(frm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Job6_ColumnClickSortsAndASecondClickReverses()
        Using frm As frmMain = OpenMain()
            AddRow(frm, "a", "t1", "0.1", "OK", "OK")
            AddRow(frm, "b", "t2", "0.1", "500", "(500)")
            AddRow(frm, "c", "t3", "0.1", "404", "(404)")
            ' OnColumnClick is protected; invoking it raises ColumnClick as a click on the header
            ' would.
            Dim objClick As MethodInfo = GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance)

            ' Column 3 holds the status code; the first click sorts it ascending as text, "404" <
            ' "500" < "OK", giving c, b, a, and the second click reverses that.
            objClick.Invoke(frm.lsvLinks, {New ColumnClickEventArgs(3)})
            Assert.Equal({"c", "b", "a"}, frm.lsvLinks.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            objClick.Invoke(frm.lsvLinks, {New ColumnClickEventArgs(3)})
            Assert.Equal({"a", "b", "c"}, frm.lsvLinks.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        End Using
    End Sub

    <Fact>
    Public Sub Job11_SavedResultsLoadBackAndABadFileFails()
        Dim strFile As String = Path.GetTempFileName()
        Try
            Using frm As frmMain = OpenMain()
                AddRow(frm, "http://a.example/", "http://a.example/x", "0.2", "OK", "OK")
                AddRow(frm, "http://a.example/", "http://a.example/gone", "0.1", "404", "(404) Not Found")
                frm.SaveSpiderResults(strFile)
            End Using
            Using frm As frmMain = OpenMain()
                frm.LoadSpiderResults(strFile)

                ' The compared strings carry source, target and status code; time and description
                ' are not part of them.
                Assert.Equal({"http://a.example/ | http://a.example/x | OK", "http://a.example/ | http://a.example/gone | 404"}, Rows(frm))
                ' Image indexes are rebuilt from the loaded status: OK gives 0, 404 gives 1.
                Assert.Equal({0, 1}, frm.lsvLinks.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageIndex))
                ' Loading also records the 404 target in m_colBrokenLinks.
                Assert.True(m_colBrokenLinks.Contains("http://a.example/gone"))

                ' Malformed XML: Result closes while SourceURL is still open, so loading must
                ' throw rather than keep part of the file.
                File.WriteAllText(strFile, "<Results><Result><SourceURL>x</Result>")
                Assert.ThrowsAny(Of XmlException)(Sub() frm.LoadSpiderResults(strFile))
            End Using
        Finally
            ' Deleted in Finally so a failed assert does not leave the temporary file behind.
            File.Delete(strFile)
        End Try
    End Sub

    <Fact>
    Public Sub Job14_HelpAndWebSiteFailuresAreIgnored()
        ' Mono opens its help viewer through this variable, and shows a box when it cannot start.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "true")
        Using frm As frmMain = OpenMain()
            ' The test passes as long as neither click throws.
            frm.mnuHelpContents.PerformClick()
            frm.mnuHelpWeb.PerformClick()
        End Using
    End Sub
End Class
