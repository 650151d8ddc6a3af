''' <summary>
''' Sorting the list and the options dialog (issue 9).
''' </summary>
Public Class MenuTests
    Implements IDisposable

    Private ReadOnly strDir As String = NewFolder()
    Private ReadOnly strVideos As String = strDir & "/videos"

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub SortMenusOrderByNameAndTheSizeHeaderByBytes()
        MakeFile(strVideos & "/big.wmv", 10240)
        MakeFile(strVideos & "/small.avi", 2048)
        MakeFile(strVideos & "/mid.mpg", 5000)
        MakeZip(strVideos, "clips.zip", "small.avi", "big.wmv", "mid.mpg")
        Dim frm As Form1 = StartForm1(strDir)
        SelectFile(frm, "clips.zip")

        frm.MenuItem24.PerformClick()
        Assert.Equal(New String() {"big.wmv", "mid.mpg", "small.avi"}, EntryNames(frm))
        frm.MenuItem25.PerformClick()
        Assert.Equal(New String() {"small.avi", "mid.mpg", "big.wmv"}, EntryNames(frm))

        frm.MenuItem24.PerformClick()
        Raise(frm.ListView1, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal(New String() {"small.avi", "mid.mpg", "big.wmv"}, EntryNames(frm))
    End Sub

    <Fact>
    Public Sub OptionsOKSetsTheFavoritesFolderThatTheNextAddUsesAndCancelKeepsIt()
        MakeFile(strVideos & "/a.wmv", 10)
        Dim frm As Form1 = StartForm1(strDir)
        Dim strNewFavorites As String = strDir & "/NewFavorites"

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
        frm.MenuItem12.PerformClick()
        SelectFile(frm, "a.wmv")
        frm.MenuItem7.PerformClick()

        Assert.True(File.Exists(strNewFavorites & "/a.wmv"))
    End Sub
End Class
