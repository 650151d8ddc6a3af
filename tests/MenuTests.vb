''' <summary>
''' Sorting the list and the options dialog; the menus offered per selection, list clear,
''' the view modes, version info and help.
''' </summary>
Public Class MenuTests
    Implements IDisposable

    ''' <summary>
    ''' NewFolder makes a separate folder for each test; files are added inside each test as needed.
    ''' </summary>
    Private ReadOnly strDir As String = NewFolder()
    Private ReadOnly strVideos As String = strDir & "/videos"

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub SortMenusOrderByNameAndTheSizeHeaderByBytes()
        ' Name order (big, mid, small) differs from size order (2048, 5000, 10240), so one list
        ' can tell the two sorts apart.
        MakeFile(strVideos & "/big.wmv", 10240)
        MakeFile(strVideos & "/small.avi", 2048)
        MakeFile(strVideos & "/mid.mpg", 5000)
        ' The entries are stored in neither order, so a sorted list proves the program sorted
        ' them.
        MakeZip(strVideos, "clips.zip", "small.avi", "big.wmv", "mid.mpg")
        Dim frm As Form1 = StartForm1(strDir)
        SelectFile(frm, "clips.zip")

        ' MenuItem24 gives name order ascending, and MenuItem25 reverses it.
        frm.MenuItem24.PerformClick()
        Assert.Equal(New String() {"big.wmv", "mid.mpg", "small.avi"}, EntryNames(frm))
        frm.MenuItem25.PerformClick()
        Assert.Equal(New String() {"small.avi", "mid.mpg", "big.wmv"}, EntryNames(frm))

        frm.MenuItem24.PerformClick()
        ' The list is reset to name order first, so only the header click can give this order.
        ' Column 1 orders by bytes: compared as text, "10240" would come before "2048".
        Raise(frm.ListView1, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal(New String() {"small.avi", "mid.mpg", "big.wmv"}, EntryNames(frm))
    End Sub

    <Fact>
    Public Sub OptionsOKSetsTheFavoritesFolderThatTheNextAddUsesAndCancelKeepsIt()
        MakeFile(strVideos & "/a.wmv", 10)
        Dim frm As Form1 = StartForm1(strDir)
        Dim strNewFavorites As String = strDir & "/NewFavorites"

        ' Cancel discards the typed folder, so strFavoritesDir keeps the value StartForm1 saved.
        ' That value was joined with a backslash, hence the backslash in the assert.
        OnOpen("Form5", Sub(frm5)
                            CType(frm5, Form5).txtFavoritesDir.Text = strNewFavorites
                            CType(frm5, Form5).btnCancel.PerformClick()
                        End Sub)
        frm.MenuItem12.PerformClick()
        Assert.Equal(strDir & "\Favorites", typInit.strFavoritesDir)

        OnOpen("Form5", Sub(frm5)
                            CType(frm5, Form5).txtFavoritesDir.Text = strNewFavorites
                            CType(frm5, Form5).btnOK.PerformClick()
                        End Sub)
        ' The test never creates NewFavorites itself. The file landing there shows that OK stored
        ' the new folder and that the next add used it.
        frm.MenuItem12.PerformClick()
        SelectFile(frm, "a.wmv")
        frm.MenuItem7.PerformClick()

        Assert.True(File.Exists(strNewFavorites & "/a.wmv"))
    End Sub

    <Fact>
    Public Sub MenusOfferWhatTheSelectionAllowsAndTheFavoritesListAddsNothing()
        MakeFile(strVideos & "/a.wmv", 10)
        MakeZip(strVideos, "clips.zip", "a.wmv")
        ' A copy of the archive in favorites gives the favorites list an entry to select later.
        Directory.CreateDirectory(strDir & "/Favorites")
        File.Copy(strVideos & "/clips.zip", strDir & "/Favorites/clips.zip")
        Dim frm As Form1 = StartForm1(strDir)
        ' This is a single right-button press at (5, 5). Raising it is what makes the program
        ' attach the list's context menu.
        Dim rightButton As New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)

        SelectFile(frm, "clips.zip")
        ' PerformSelect raises the menu's Select event, where the program sets the items' Enabled
        ' state, so it must come before they are read.
        frm.MenuItem1.PerformSelect()
        ' With an archive selected but no entry, MenuItem2 is off while delete and
        ' add-to-favorites are on. Selecting an entry turns MenuItem2 on.
        Assert.Equal(New Boolean() {False, True, True}, New Boolean() {frm.MenuItem2.Enabled, frm.MenuItem3.Enabled, frm.MenuItem7.Enabled})
        SelectEntry(frm, "a.wmv")
        frm.MenuItem1.PerformSelect()
        Assert.True(frm.MenuItem2.Enabled)

        Raise(frm.ListView1, "OnMouseDown", rightButton)
        Assert.Same(frm.ContextMenu1, frm.ListView1.ContextMenu)
        Assert.True(frm.MenuItem16.Visible AndAlso frm.MenuItem16.Enabled AndAlso frm.MenuItem17.Visible AndAlso frm.MenuItem17.Enabled)

        ' MenuItem10 switches to the favorites list. There MenuItem17 is disabled while MenuItem16
        ' stays enabled, since adding to favorites makes no sense from favorites.
        frm.MenuItem10.PerformClick()
        SelectEntry(frm, "a.wmv")
        Raise(frm.ListView1, "OnMouseDown", rightButton)
        Assert.True(frm.MenuItem16.Enabled)
        Assert.False(frm.MenuItem17.Enabled)
    End Sub

    <Fact>
    Public Sub ListClearEmptiesTheListAndPanelsAndTheViewMenusSetTheView()
        MakeFile(strVideos & "/a.wmv", 10)
        MakeZip(strVideos, "clips.zip", "a.wmv")
        Dim frm As Form1 = StartForm1(strDir)
        SelectFile(frm, "clips.zip")
        SelectEntry(frm, "a.wmv")

        frm.MenuItem18.PerformClick()
        Assert.Empty(frm.ListView1.Items)
        ' The two panels are joined, so the empty result shows both are blank.
        Assert.Equal("", frm.StatusBar1.Panels(0).Text & frm.StatusBar1.Panels(1).Text)

        ' Each view item is clicked in turn, and the list's View must match right after each
        ' click.
        For Each kvView As KeyValuePair(Of MenuItem, View) In New Dictionary(Of MenuItem, View) From {
                {frm.MenuItem29, View.SmallIcon}, {frm.MenuItem30, View.List}, {frm.MenuItem31, View.Details}}
            kvView.Key.PerformClick()
            Assert.Equal(kvView.Value, frm.ListView1.View)
        Next
    End Sub

    <Fact>
    Public Sub VersionInfoShowsTheProgramsNameAndOKClosesIt()
        Dim frm As Form1 = StartForm1(strDir)
        Dim strShown As String = ""

        OnOpen("VerInfoDialog", Sub(dlg)
                                    ' The texts of all top-level controls are joined with "|", so
                                    ' the program name may sit in any label.
                                    strShown = String.Join("|", dlg.Controls.Cast(Of Control).Select(Function(ctl) ctl.Text))
                                    CType(dlg.AcceptButton, Button).PerformClick()
                                End Sub)
        frm.MenuItem15.PerformClick()

        Assert.Contains(Application.ProductName, strShown)
        ' OpenForms no longer holds the dialog, so the accept button closed it.
        Assert.Null(OpenForm("VerInfoDialog"))
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpFileBesideTheProgramInTheViewer()
        Dim strViewer As String = strDir & "/viewer.sh"
        Dim strOpened As String = strDir & "/opened.txt"
        ' The script writes to a .part file and then renames it, so the polling loop below never
        ' reads a half-written path.
        File.WriteAllText(strViewer, "#!/bin/sh" & vbLf & "printf %s ""$1"" > " & strOpened & ".part && mv " & strOpened & ".part " & strOpened & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & strViewer).WaitForExit()
        ' The program is expected to start the viewer named by this variable, passing the help
        ' file path as its first argument.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", strViewer)
        Dim frm As Form1 = StartForm1(strDir)

        frm.MenuItem14.PerformClick()
        ' The loop polls for up to 5 seconds, because the viewer runs as a separate process.
        Dim dtEnd As Date = Now.AddSeconds(5)
        Do Until File.Exists(strOpened) OrElse Now > dtEnd
            Threading.Thread.Sleep(50)
        Loop

        Dim strHelpFile As String = File.ReadAllText(strOpened)
        Assert.Equal("SONOMAMA.chm", Path.GetFileName(strHelpFile))
        ' File.Exists shows that the path the viewer received points at a real SONOMAMA.chm.
        Assert.True(File.Exists(strHelpFile))
    End Sub
End Class
