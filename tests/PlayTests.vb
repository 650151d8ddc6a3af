''' <summary>
''' Playing an entry or a loose video through a copy in Temp; paths with a space, a copy
''' that can't be deleted and the favorites list with nothing selected.
''' </summary>
Public Class PlayTests
    Implements IDisposable

    ' A space in the folder that holds the archives and Temp, so each path in an extraction
    ' command has one.
    Private ReadOnly strDir As String = NewFolder() & "/my clips"
    ''' <summary>
    ''' FullName gives the absolute path. CreateDirectory also makes the "my clips" folder above it.
    ''' </summary>
    Private ReadOnly strVideos As String = Directory.CreateDirectory(strDir & "/videos").FullName
    ''' <summary>
    ''' The bytes are kept so that every extracted or copied file can be compared byte for byte.
    ''' </summary>
    Private ReadOnly bytWmv As Byte() = MakeFile(strVideos & "/a.wmv", 3000)
    Private ReadOnly bytRm As Byte() = MakeFile(strVideos & "/d.rm", 5000)

    Public Sub New()
        ' After the archives are built, d.rm is deleted and a.wmv renamed. Files named a.wmv or
        ' d.rm in Temp can then only come from extraction, and loose.wmv keeps a.wmv's bytes.
        MakeLzh(strVideos, "clips.lzh", "a.wmv")
        MakeZip(strVideos, "clips.zip", "d.rm")
        File.Delete(strVideos & "/d.rm")
        File.Move(strVideos & "/a.wmv", strVideos & "/loose.wmv")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub PlayingAnLzhEntryOpensItsPlayerOnceAndClosingDeletesTheCopy()
        Dim frm As Form1 = StartForm1(strDir)
        Dim lstTexts As New List(Of String)

        SelectFile(frm, "clips.lzh")
        SelectEntry(frm, "a.wmv")
        ' The armed answer waits through the play itself. The one message expected comes from the
        ' double-click made while the player is open.
        AnswerMessage(DialogResult.OK, lstTexts)
        frm.MenuItem2.PerformClick()

        Dim frmPlayer As Form = OpenForm("Form3")
        Assert.Equal("a.wmv", frmPlayer.Text)
        ' The copy extracted into Temp holds exactly the bytes of the original a.wmv.
        Assert.Equal(bytWmv, File.ReadAllBytes(strDir & "/Temp/a.wmv"))

        Raise(frm.ListView1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(New String() {"再生中"}, lstTexts)

        frmPlayer.Close()
        ' Closing the player window deletes its Temp copy.
        Assert.False(File.Exists(strDir & "/Temp/a.wmv"))
        Assert.Null(OpenForm("Form3"))

        ' A copy that can't be deleted still lets the window close.
        frm.MenuItem2.PerformClick()
        File.Delete(strDir & "/Temp/a.wmv")
        ' A folder at the copy's path makes deleting it fail, and the window must still close.
        Directory.CreateDirectory(strDir & "/Temp/a.wmv")
        OpenForm("Form3").Close()
        Assert.Null(OpenForm("Form3"))
    End Sub

    <Fact>
    Public Sub FavoritesListPlaysTheSelectedEntryAndWithNoneSelectedShowsAnError()
        Directory.CreateDirectory(strDir & "/Favorites")
        ' The archive is moved so that it appears only in the favorites list.
        File.Move(strVideos & "/clips.lzh", strDir & "/Favorites/clips.lzh")
        Dim frm As Form1 = StartForm1(strDir)
        Dim lstTexts As New List(Of String)
        frm.MenuItem10.PerformClick()
        AnswerMessage(DialogResult.OK, lstTexts)

        SelectEntry(frm, "a.wmv")
        frm.MenuItem16.PerformClick()
        Assert.Equal(bytWmv, File.ReadAllBytes(strDir & "/Temp/a.wmv"))
        OpenForm("Form3").Close()

        ' No entry has an empty name, so this leaves nothing selected.
        SelectEntry(frm, "")
        frm.MenuItem16.PerformClick()
        ' Exactly one message appears, the error, and no player opens.
        Assert.Single(lstTexts)
        Assert.Null(OpenForm("Form3"))
    End Sub

    <Fact>
    Public Sub PlayingAZipEntryOfRealMediaOpensForm2AndClosingDeletesTheCopy()
        Dim frm As Form1 = StartForm1(strDir)
        Dim lstTexts As New List(Of String)

        SelectFile(frm, "clips.zip")
        SelectEntry(frm, "d.rm")
        AnswerMessage(DialogResult.OK, lstTexts)
        ' A .rm entry from a ZIP opens Form2 rather than Form3. MenuItem16 plays it from the
        ' context menu.
        frm.MenuItem16.PerformClick()

        Dim frmPlayer As Form = OpenForm("Form2")
        Assert.Equal("d.rm", frmPlayer.Text)
        Assert.Equal(bytRm, File.ReadAllBytes(strDir & "/Temp/d.rm"))

        frmPlayer.Close()
        Assert.False(File.Exists(strDir & "/Temp/d.rm"))
        Assert.Null(OpenForm("Form2"))

        ' A copy that can't be deleted still lets the window close.
        frm.MenuItem16.PerformClick()
        File.Delete(strDir & "/Temp/d.rm")
        Directory.CreateDirectory(strDir & "/Temp/d.rm")
        OpenForm("Form2").Close()
        Assert.Null(OpenForm("Form2"))
        ' Neither play, nor the failed delete, showed any message.
        Assert.Empty(lstTexts)
    End Sub

    <Fact>
    Public Sub DoubleClickOnALooseVideoPlaysACopyOfIt()
        Dim frm As Form1 = StartForm1(strDir)

        SelectFile(frm, "loose.wmv")
        ' Double-clicking a loose file copies it to Temp unchanged, so the copy holds a.wmv's
        ' original bytes.
        Raise(frm.FileListBox1, "OnDoubleClick", EventArgs.Empty)

        Assert.Equal("loose.wmv", OpenForm("Form3").Text)
        Assert.Equal(bytWmv, File.ReadAllBytes(strDir & "/Temp/loose.wmv"))
    End Sub
End Class
