''' <summary>
''' The start, the window's layout and place kept across starts.
''' </summary>
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' Each test starts from its own folder; StartForm1 points the program at its videos subfolder.
    ''' </summary>
    Private ReadOnly strDir As String = NewFolder()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub StartShowsTheListsAndPanelsAndMakesTheFolders()
        Dim frm As Form1 = StartForm1(strDir)

        Assert.True(frm.Visible)
        ' The drive and both paths come from the settings StartForm1 saved.
        Assert.Equal("/", frm.DriveListBox1.Drive)
        Assert.Equal(strDir & "/videos", frm.DirListBox1.Path)
        Assert.Equal(strDir & "/videos", frm.FileListBox1.Path)
        ' The first three panels hold "Ready!", a blank, and today's short date.
        Assert.Equal(New String() {"Ready!", "", Today.ToString("d")}, frm.StatusBar1.Panels.Cast(Of StatusBarPanel).Take(3).Select(Function(p) p.Text).ToArray())
        Assert.True(Directory.Exists(strDir & "/Temp"))
        Assert.True(Directory.Exists(strDir & "/Favorites"))

        ' Panel 3 is expected to change within 3 seconds, as a clock would. DoEvents lets the
        ' form's timer run.
        Dim strTime As String = frm.StatusBar1.Panels(3).Text
        Dim dtEnd As Date = Now.AddSeconds(3)
        Do While frm.StatusBar1.Panels(3).Text = strTime AndAlso Now < dtEnd
            Application.DoEvents()
        Loop
        Assert.NotEqual(strTime, frm.StatusBar1.Panels(3).Text)
    End Sub

    <Fact>
    Public Sub ClosedWithYesTheWindowAndTheFolderComeBack()
        ' The sub folder gives the folder list a last item to select before closing.
        Directory.CreateDirectory(strDir & "/videos/sub")
        Dim frm As Form1 = StartForm1(strDir)
        frm.SetDesktopBounds(40, 50, 700, 500)
        frm.Panel1.Width = 150
        frm.Panel2.Height = 120
        frm.DirListBox1.SelectedIndex = frm.DirListBox1.Items.Count - 1
        Application.DoEvents()

        ' Yes lets the close go ahead. StartAgain then reads back the bounds, the panel sizes and
        ' the folder saved on closing.
        AnswerMessage(DialogResult.Yes, New List(Of String))
        frm.Close()
        frm = StartAgain()

        Assert.Equal(New Rectangle(40, 50, 700, 500), frm.DesktopBounds)
        Assert.Equal(150, frm.Panel1.Width)
        Assert.Equal(120, frm.Panel2.Height)
        Assert.Equal(strDir & "/videos/sub", frm.DirListBox1.Path)
    End Sub

    <Fact>
    Public Sub ClosingAnsweredNoKeepsTheWindowOpen()
        Dim frm As Form1 = StartForm1(strDir)
        Dim lstTexts As New List(Of String)

        ' No cancels the close. The prompt's two lines are joined by vbCr, not vbCrLf.
        AnswerMessage(DialogResult.No, lstTexts)
        frm.Close()

        Assert.Equal("そのまま Playerを終了します。" & vbCr & "よろしいですか？", lstTexts.Single())
        Assert.True(frm.Visible)
    End Sub
End Class
