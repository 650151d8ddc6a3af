''' <summary>
''' The start, the window's layout and place kept across starts (issues 2 and 3).
''' </summary>
Public Class StartTests
    Implements IDisposable

    Private ReadOnly strDir As String = NewFolder()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub StartShowsTheListsAndPanelsAndMakesTheFolders()
        Dim frm As Form1 = StartForm1(strDir)

        Assert.True(frm.Visible)
        Assert.Equal("/", frm.DriveListBox1.Drive)
        Assert.Equal(strDir & "/videos", frm.DirListBox1.Path)
        Assert.Equal(strDir & "/videos", frm.FileListBox1.Path)
        Assert.Equal(New String() {"Ready!", "", Today.ToString("d")}, frm.StatusBar1.Panels.Cast(Of StatusBarPanel).Take(3).Select(Function(p) p.Text).ToArray())
        Assert.True(Directory.Exists(strDir & "/Temp"))
        Assert.True(Directory.Exists(strDir & "/Favorites"))

        Dim strTime As String = frm.StatusBar1.Panels(3).Text
        Dim dtEnd As Date = Now.AddSeconds(3)
        Do While frm.StatusBar1.Panels(3).Text = strTime AndAlso Now < dtEnd
            Application.DoEvents()
        Loop
        Assert.NotEqual(strTime, frm.StatusBar1.Panels(3).Text)
    End Sub
End Class
