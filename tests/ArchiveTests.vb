''' <summary>
''' The videos listed from LZH and ZIP archives, with their icons.
''' </summary>
Public Class ArchiveTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own folder and files.
    ''' </summary>
    Private ReadOnly strDir As String = NewFolder()
    Private ReadOnly strVideos As String = strDir & "/videos"

    Public Sub New()
        MakeFile(strVideos & "/a.wmv", 3000)
        MakeFile(strVideos & "/b.avi", 12000)
        MakeFile(strVideos & "/c.mpg", 2048)
        MakeFile(strVideos & "/d.rm", 5000)
        MakeFile(strVideos & "/notes.txt", 10)
        ' Both archives also hold notes.txt, and its absence from the expected rows shows that
        ' only video entries are listed.
        MakeLzh(strVideos, "clips.lzh", "a.wmv", "b.avi", "notes.txt")
        MakeZip(strVideos, "clips.zip", "c.mpg", "d.rm", "notes.txt")
        ' Deleting the loose files leaves archives alone in the folder, so every row must come
        ' from an archive.
        For Each strName As String In New String() {"a.wmv", "b.avi", "c.mpg", "d.rm", "notes.txt"}
            File.Delete(strVideos & "/" & strName)
        Next
        ' These fail the stubs' checks: lhasa can't list one, and ZipArchive throws
        ' InvalidDataException on the other, so both read as no archive.
        File.WriteAllText(strVideos & "/fake.lzh", "no archive")
        File.WriteAllText(strVideos & "/fake.zip", "no archive")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    Private Function Rows(ByVal frm As Form1) As String()
        ' Joining subitem texts with "|" lets a whole row be compared as one string.
        Return frm.ListView1.Items.Cast(Of ListViewItem).Select(Function(lvItem) String.Join("|", lvItem.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(lvSub) lvSub.Text))).ToArray()
    End Function

    <Fact>
    Public Sub SelectedArchivesListTheirVideosWithSizesAndIcons()
        Dim frm As Form1 = StartForm1(strDir)

        SelectFile(frm, "clips.lzh")
        SelectFile(frm, "clips.zip")

        ' Each row is the entry name, its size in KB (3000 bytes gives 3, 2048 gives 2), the
        ' archive's path joined with "\", the archive's name and the exact bytes.
        Assert.Equal(New String() {
            "a.wmv|3 KB|" & strVideos & "\clips.lzh|clips.lzh|3000",
            "b.avi|12 KB|" & strVideos & "\clips.lzh|clips.lzh|12000",
            "c.mpg|2 KB|" & strVideos & "\clips.zip|clips.zip|2048",
            "d.rm|5 KB|" & strVideos & "\clips.zip|clips.zip|5000"}, Rows(frm))
        ' One icon per listed video in each list, and the rows use them in order.
        Assert.Equal(4, frm.ImageList1.Images.Count)
        Assert.Equal(4, frm.ImageList2.Images.Count)
        Assert.Equal(New Integer() {0, 1, 2, 3}, frm.ListView1.Items.Cast(Of ListViewItem).Select(Function(lvItem) lvItem.ImageIndex))
    End Sub

    <Fact>
    Public Sub FilesNamedAsArchivesThatAreNoneListNothingAndShowNoError()
        Dim frm As Form1 = StartForm1(strDir)
        Dim lstTexts As New List(Of String)

        AnswerMessage(DialogResult.OK, lstTexts)
        SelectFile(frm, "fake.lzh")
        SelectFile(frm, "fake.zip")

        Assert.Empty(frm.ListView1.Items)
        Assert.Empty(lstTexts)
    End Sub

    <Fact>
    Public Sub FavoritesListShowsTheVideosOfEveryArchiveInFavorites()
        Directory.CreateDirectory(strDir & "/Favorites")
        ' With both archives moved, the videos folder holds only the fakes, so any listed video
        ' comes from Favorites.
        File.Move(strVideos & "/clips.lzh", strDir & "/Favorites/clips.lzh")
        File.Move(strVideos & "/clips.zip", strDir & "/Favorites/clips.zip")
        Dim frm As Form1 = StartForm1(strDir)

        frm.MenuItem10.PerformClick()

        ' Sorted before comparing, since this test does not fix the order of the rows.
        Assert.Equal(New String() {"a.wmv", "b.avi", "c.mpg", "d.rm"}, EntryNames(frm).OrderBy(Function(strName) strName))
        Assert.False(frm.FileListBox1.Visible)
    End Sub
End Class
