''' <summary>
''' The drive, folder and file lists, and what the file list's menus do to files.
''' </summary>
Public Class BrowseTests
    Implements IDisposable

    ''' <summary>
    ''' The class field runs for each test's own instance of the class, so every test gets a
    ''' separate folder and leaves nothing behind for the next one.
    ''' </summary>
    Private ReadOnly strDir As String = NewFolder()
    Private ReadOnly strVideos As String = strDir & "/videos"

    Public Sub New()
        Directory.CreateDirectory(strVideos & "/sub/deeper")
        ' The asserts below expect d.txt and sub/f.txt never to be listed. They expect b.ZIP to be
        ' listed despite its upper-case extension. The empty sub/deeper folder gives a second
        ' level to descend into.
        For Each strName As String In New String() {"a.lzh", "b.ZIP", "c.wmv", "d.txt", "sub/e.avi", "sub/f.txt", "sub/g.mpeg"}
            MakeFile(strVideos & "/" & strName, 10)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub FolderClickListsItsMatchingFilesAndDoubleClickGoesDownAndUp()
        Dim frm As Form1 = StartForm1(strDir)
        ' The start lands in videos because StartForm1 saved that folder as the position, so the
        ' list shows that folder's own files and not those in sub.
        Assert.Equal(New String() {"a.lzh", "b.ZIP", "c.wmv"}, FileNames(frm))

        ' The last folder-list item is taken to be sub, the only child of videos. Selecting it
        ' alone, with no double-click, is expected to refill the file list.
        frm.DirListBox1.SelectedIndex = frm.DirListBox1.Items.Count - 1
        Assert.Equal(New String() {"e.avi", "g.mpeg"}, FileNames(frm))
        ' DirListIndex 0 means the selection is the first child of the current path, so the path
        ' itself has not changed yet.
        Assert.Equal(0, frm.DirListBox1.DirListIndex)

        ' After the double-click, DirList(-1) holds the current path and DirList(0) its first
        ' child.
        Raise(frm.DirListBox1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(strVideos & "/sub", frm.DirListBox1.DirList(-1))
        Assert.Equal(strVideos & "/sub/deeper", frm.DirListBox1.DirList(0))

        ' The item just above the selection is expected to be the videos entry. Double-clicking it
        ' climbs back, and the file list follows the folder.
        frm.DirListBox1.SelectedIndex -= 1
        Raise(frm.DirListBox1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(strVideos, frm.DirListBox1.Path)
        Assert.Equal(New String() {"a.lzh", "b.ZIP", "c.wmv"}, FileNames(frm))
    End Sub

    <Fact>
    Public Sub DeleteAskedOKRemovesTheFileAndCancelKeepsIt()
        Dim frm As Form1 = StartForm1(strDir)
        Dim lstTexts As New List(Of String)

        SelectFile(frm, "c.wmv")
        ' The answer must be armed before the click, since the confirmation box is modal. Its
        ' timer answers from the message loop while the click is still waiting.
        AnswerMessage(DialogResult.Cancel, lstTexts)
        frm.MenuItem3.PerformClick()
        Assert.True(File.Exists(strVideos & "/c.wmv"))

        AnswerMessage(DialogResult.OK, lstTexts)
        frm.MenuItem3.PerformClick()
        Assert.False(File.Exists(strVideos & "/c.wmv"))
        Assert.Equal(New String() {"a.lzh", "b.ZIP"}, FileNames(frm))
        ' The second captured text is checked. The program joins the backslash to the
        ' forward-slash videos path as it stands.
        Assert.Equal(strVideos & "\c.wmvを削除します。" & vbCrLf & "よろしいですか。", lstTexts(1))
    End Sub

    <Fact>
    Public Sub RenameKeepsTheExtensionAndSelectsTheNewName()
        Dim frm As Form1 = StartForm1(strDir)
        ' This is filled inside the Form4 handler, which runs while the menu click is blocked on
        ' the modal dialog, so it is set before the asserts.
        Dim strOldName As String = ""

        SelectFile(frm, "a.lzh")
        OnOpen("Form4", Sub(frm4)
                            Dim dlg As Form4 = CType(frm4, Form4)
                            ' Label3 shows the old name without its extension: "a" for a.lzh.
                            strOldName = dlg.Label3.Text
                            ' Only the base name is typed, and the program adds back .lzh, giving
                            ' renamed.lzh.
                            dlg.TextBox1.Text = "renamed"
                            dlg.Button1.PerformClick()
                        End Sub)
        frm.MenuItem22.PerformClick()

        Assert.Equal("a", strOldName)
        Assert.True(File.Exists(strVideos & "/renamed.lzh"))
        ' The list is reloaded in name order, so renamed.lzh now sorts after c.wmv.
        Assert.Equal(New String() {"b.ZIP", "c.wmv", "renamed.lzh"}, FileNames(frm))
        Assert.Equal("renamed.lzh", frm.FileListBox1.FileName)

        ' A name that is taken is reported, and nothing is renamed.
        Dim lstTexts As New List(Of String)
        ' This file makes the next typed name collide with one that already exists.
        MakeFile(strVideos & "/taken.lzh", 10)
        OnOpen("Form4", Sub(frm4)
                            CType(frm4, Form4).TextBox1.Text = "taken"
                            CType(frm4, Form4).Button1.PerformClick()
                        End Sub)
        AnswerMessage(DialogResult.OK, lstTexts)
        frm.MenuItem22.PerformClick()
        ' Only one message box appears, the clash report, and no delete-style confirmation follows
        ' it.
        Assert.Single(lstTexts)
        Assert.True(File.Exists(strVideos & "/renamed.lzh"))
    End Sub

    <Fact>
    Public Sub AddToFavoritesMovesTheFileAndOrganizeShowsFavorites()
        Dim frm As Form1 = StartForm1(strDir)

        SelectFile(frm, "c.wmv")
        ' The file is moved, not copied: it shows up under Favorites and leaves the videos list.
        frm.MenuItem7.PerformClick()
        Assert.True(File.Exists(strDir & "/Favorites/c.wmv"))
        Assert.Equal(New String() {"a.lzh", "b.ZIP"}, FileNames(frm))

        ' MenuItem8 toggles between lists. The first click lists the favorites folder and the
        ' second returns to the videos path.
        frm.MenuItem8.PerformClick()
        Assert.Equal(New String() {"c.wmv"}, FileNames(frm))
        frm.MenuItem8.PerformClick()
        Assert.Equal(strVideos, frm.FileListBox1.Path)
        Assert.Equal(New String() {"a.lzh", "b.ZIP"}, FileNames(frm))
    End Sub
End Class
