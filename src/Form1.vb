' The main window of a media player. It lets the user browse drives and folders for LZH and ZIP
' archives and video files, and lists the playable entries in ListView1. To play an entry it
' extracts or copies it into a temp folder and opens a player window on that copy. At load time it
' probes the archive libraries and the player forms, then sets the typInit flags and the file
' pattern from what works. Status bar panels 0 and 1 carry the selected path and entry name
' between the selection handlers, the context menu, the main menu and playback. Two toggled modes
' swap which controls are shown: the favorites list (MenuItem10) and favorites organizing
' (MenuItem8).
Imports System.Drawing.Icon
Imports System.Drawing.Image
Imports System.IO
Imports System.Windows.Forms.MdiLayout
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class Form1

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

    '----- LZH,ZIP
    Const FNAME_MAX32 = 512
    Const FNAME_MAX32PLUS1 = FNAME_MAX32 + 1
    ''' <summary>
    ''' Every extension test lowercases the result of Path.GetExtension before comparing it with
    ''' these constants, so each constant must stay lowercase and keep its leading dot.
    ''' </summary>
    Public Const EXT_LZH = ".lzh"
    Public Const EXT_ZIP = ".zip"

    ' 拡張子 2003/6/18
    Public Const EXT_WMV = ".wmv"
    ''' <summary>
    ''' These media extensions split between two players: .wmv, .avi, .mpg and .mpeg depend on
    ''' typInit.bWMV and open in Form3, while .rm and .ram depend on typInit.bRP and open in Form2.
    ''' </summary>
    Public Const EXT_AVI = ".avi"
    Public Const EXT_MPG = ".mpg"
    Public Const EXT_MPEG = ".mpeg"
    Public Const EXT_RM = ".rm" 'REALPLAYER用
    Public Const EXT_RAM = ".ram" 'REALPLAYER用

    ''' <summary>
    ''' Built in Form1_Load as a semicolon-separated wildcard list from whichever features load;
    ''' with all of them it is "*.lzh;*.zip;*.rm;*.ram;*.wmv;*.avi;*.mpg;*.mpeg". It is then used as
    ''' FileListBox1.Pattern, so unavailable types never appear in the file list.
    ''' </summary>
    Public strExtPtn As String = ""
    ''' <summary>
    ''' The control the user last clicked, either FileListBox1 or ListView1. Move_Favorites and
    ''' MenuItem1_Select read it to decide where the current selection comes from. It is Nothing
    ''' until the first click, and Move_Favorites then does nothing.
    ''' </summary>
    Dim objActiveView As Object
    ''' <summary>
    ''' The folder FileListBox1 showed before organize mode pointed it at the favorites folder;
    ''' leaving that mode puts it back.
    ''' </summary>
    Dim strFileListBoxPath As String
    ''' <summary>
    ''' One saved colour serves two modes: favorites-list mode stores ListView1's colour here and
    ''' organize mode stores FileListBox1's. Each mode disables the other's menu item (MenuItem8 or
    ''' MenuItem10) while active, so the two never overwrite each other's saved value.
    ''' </summary>
    Dim clBackColor As Color

    ''' <summary>
    ''' A single comparer is shared by the sort menu items and by column clicks, and its Column and
    ''' Order settings persist from one sort to the next.
    ''' </summary>
    Dim listViewItemSorter As ListViewItemComparer
#Region "Main Process"
    ''' <summary>
    '''  Main処理
    ''' </summary>
    ''' <remarks></remarks>

    <STAThread()> Public Shared Sub Main()
        ' Application.Run blocks here until the main form closes, so the process ends when Form1
        ' is closed.
        Application.Run(New Form1())
        Exit Sub
    End Sub
#End Region

#Region "Form1_Load"
    ''' <summary>
    ''' フォームロード処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---------------------------------------------------------------
        Dim frm As Object

        ' The splash form is late-bound through Object and repainted at once, so it is visible
        ' during the slow probing below, which runs inside this handler before any other painting
        ' happens.
        frm = New frmSplash : frm.Show() : frm.Refresh()

        '-- LZH, ZIP ---------------------------------------------------
        Try
            ' Ver Info
            If UnlhaGetVersion() > 0 Then
                ' A positive version number marks the LZH library as usable. Any exception from
                ' the call leaves bUNLHA False and keeps "*.lzh" out of the pattern, so LZH files
                ' are neither listed nor opened.
                typInit.bUNLHA = True
                strExtPtn = strExtPtn & "*.lzh"
            End If
        Catch ex As Exception
            typInit.bUNLHA = False
        End Try

        Try
            If UnZipGetVersion() > 0 Then
                typInit.bUNZIP = True
                ' A separator is added only when the pattern already holds something, so the list
                ' never starts with a ";" whatever features are missing.
                If strExtPtn.Length > 0 Then strExtPtn = strExtPtn & ";"
                strExtPtn = strExtPtn & "*.zip"
            End If
        Catch ex As Exception
            typInit.bUNZIP = False
        End Try
        Try
            ' This test is the opposite of the two above: the ZIP flag is set when ZipGetVersion
            ' returns 0. bZIP adds nothing to the file pattern.
            If LibZip.ZipGetVersion = 0 Then typInit.bZIP = True
        Catch ex As Exception
            typInit.bZIP = False
        End Try

        Try
            ' Building and disposing a Form2 tests whether that player form can be created at all.
            ' If construction throws, bRP stays False, and .rm and .ram files are neither listed
            ' nor offered for playback.
            Dim frm1 As New Form2
            frm1.Dispose()
            typInit.bRP = True
            If strExtPtn.Length > 0 Then strExtPtn = strExtPtn & ";"
            strExtPtn = strExtPtn & "*.rm;*.ram"
        Catch ex As Exception
            typInit.bRP = False
        End Try

        Try
            ' The same construction test for Form3 decides whether the four video extensions are
            ' available.
            Dim frm2 As New Form3
            frm2.Dispose()
            typInit.bWMV = True
            If strExtPtn.Length > 0 Then strExtPtn = strExtPtn & ";"
            strExtPtn = strExtPtn & "*.wmv;*.avi;*.mpg;*.mpeg"
        Catch ex As Exception
            typInit.bWMV = False
        End Try

        ' The splash is closed only after every probe has finished, whether each one succeeded or
        ' failed.
        frm.Close() : frm.Dispose()

        ' A license code of 0 ends the whole process with End, before any settings are read or the
        ' main window is shown.
        Dim intLicCode As Integer = Check_License()
        If intLicCode = 0 Then End

        '----- System -----
        Me.Activate()

        'Create Panels
        StatusBar1.ShowPanels = True

        ' Panel order matters: other handlers address the panels by index. Index 0 holds the full
        ' path of the selected file and index 1 the selected entry name, and the Spring setting
        ' lets panel 0 take the spare width.
        Dim textPanel1 As New TextPanel
        With textPanel1
            .Style = StatusBarPanelStyle.Text
            .Width = 200
            .Text = "Ready!"
            .AutoSize = StatusBarPanelAutoSize.Spring
        End With
        StatusBar1.Panels.Add(textPanel1)

        Dim textPanel2 As New TextPanel
        With textPanel2
            .Style = StatusBarPanelStyle.Text
            .Width = 150
            .Text = ""
            .AutoSize = StatusBarPanelAutoSize.None
        End With
        StatusBar1.Panels.Add(textPanel2)

        ' The date and time panels come after the two text panels, so indexes 0 and 1 keep their
        ' meaning.
        Dim dtPanel1 As New DateTimePanel
        With dtPanel1
            .Format = "d"
            .Alignment = HorizontalAlignment.Center
        End With
        StatusBar1.Panels.Add(dtPanel1)

        Dim dtPanel2 As New DateTimePanel
        With dtPanel2
            .Format = "T"
            .Alignment = HorizontalAlignment.Center
        End With
        StatusBar1.Panels.Add(dtPanel2)

        ' The saved window bounds and panel sizes are restored only when GetReg returns -1; on any
        ' other result the designer layout stays.
        If GetReg() = -1 Then
            ' Resizing Panel1 moves Splitter1, whose Splitter_Move overwrites typFL.posFilePanel, so
            ' Panel2's saved size is taken first.
            Dim posFilePanel As Size = typFL.posFilePanel
            Me.SetDesktopBounds(typFL.posLoc.X, typFL.posLoc.Y, typFL.posSize.Width, typFL.posSize.Height)
            Panel1.Width = typFL.posDirPanel.Width
            Panel1.Height = typFL.posDirPanel.Height
            Panel2.Width = posFilePanel.Width
            Panel2.Height = posFilePanel.Height
        End If
        '-- 2003/3/19 Reg from initialize file 
        If GetRegInit() = 0 Then
            ' These are defaults used when GetRegInit returns 0. For example, an executable in
            ' D:\App gives D:\App\Temp and D:\App\Favorites, and both the drive and the folder
            ' start at C:\.
            typInit.strInstallDir = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            typInit.strTempDir = typInit.strInstallDir & "\Temp"
            typInit.strFavoritesDir = typInit.strInstallDir & "\Favorites"
            typInit.strDrivePos = "C:\"
            typInit.strDirPos = "C:\"
        End If
        '-- 2003/3/19 ---------------------------------
        ' Dir exists
        If Not Directory.Exists(typInit.strTempDir) Then
            ' Both folders must exist before anything reads them. The temp sweep below and the
            ' favorites handlers call Directory.GetFiles and File.Move on these paths.
            Directory.CreateDirectory(typInit.strTempDir)
        End If
        If Not Directory.Exists(typInit.strFavoritesDir) Then
            Directory.CreateDirectory(typInit.strFavoritesDir)
        End If
        ' Set Drive & Dir
        FileListBox1.Pattern = strExtPtn
        ' The pattern is set before any path, so the first listing is already filtered.
        ' FileListBox1 then copies DirListBox1's path so that both views start on the same folder.
        DriveListBox1.Drive = typInit.strDrivePos
        DirListBox1.Path = typInit.strDirPos
        FileListBox1.Path = DirListBox1.Path
        ' Init ListView
        Call ListViewInit()
        ' Delete Temp File
        Dim strTempFileList As String() = Directory.GetFiles(typInit.strTempDir)
        Dim strTempFile As String
        For Each strTempFile In strTempFileList
            File.Delete(strTempFile)
        Next

        ' ソートイベント関連付け
        AddHandler ListView1.ColumnClick, _
          New ColumnClickEventHandler(AddressOf Me.ListView1_ColumnClick)

        ' The title is reset here; the two favorites modes change it later and restore this text
        ' when they are left.
        Me.Text = "そのまま Player"
        Me.Show()
    End Sub
#End Region

#Region "DriveListBox_SelectedIndexChanged"
    ''' <summary>
    ''' ドライブリストの表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DriveListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveListBox1.SelectedIndexChanged

        ' The wait cursor is reset after the Try block, so it goes back to default whether the
        ' change succeeds or raises an error.
        Try
            Me.Cursor = Cursors.WaitCursor

            ' 20030317 MODS ( change event execute cause dirlistbox event )
            If DirListBox1.Path <> DriveListBox1.Drive Then
                ' Comparing first skips any work when the drive has not actually changed.
                DirListBox1.Path = DriveListBox1.Drive
                typInit.strDrivePos = DriveListBox1.Drive
                ' The folder handler is called directly, so the file list and status panels follow
                ' the new drive at once.
                DirListBox1_SelectedIndexChanged(sender, Nothing)
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
        Me.Cursor = Cursors.Default

    End Sub
#End Region

#Region "DirListBox_SelectedIndexChanged"
    ''' <summary>
    ''' ディレクトリリストの表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DirListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirListBox1.SelectedIndexChanged

        Try
            Me.Cursor = Cursors.WaitCursor

            ' DirList(DirListIndex) is the folder currently selected in DirListBox1. The file list
            ' is repointed only when that differs from its current path.
            If FileListBox1.Path <> DirListBox1.DirList(DirListBox1.DirListIndex) Then
                FileListBox1.Path = DirListBox1.DirList(DirListBox1.DirListIndex)
                typInit.strDirPos = DirListBox1.DirList(DirListBox1.DirListIndex)
                ' The file handler runs first and resets both status panels for the new folder.
                ' ListView1 is cleared afterwards, so no entry from the previous folder survives.
                FileListBox1_SelectedIndexChanged(sender, Nothing)
                ListView1.Items.Clear()
            End If

        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "FileListBox1_SelectedIndexChanged"
    ''' <summary>
    ''' ファイルリストの表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FileListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileListBox1.SelectedIndexChanged
        ' The path stays empty when no file is selected. GetArh2FileName then receives "", whose
        ' extension matches no case, so nothing is added.
        Dim strPathFile As String = ""

        If FileListBox1.FileName.Length > 0 Then
            strPathFile = FileListBox1.Path & "\" & FileListBox1.FileName
        End If
        ' Panel 1 is cleared because a new file choice makes any previously chosen entry stale.
        StatusBar1.Panels(0).Text = strPathFile
        StatusBar1.Panels(1).Text = ""

        ' Each selection appends to ListView1 rather than replacing it. AddListView skips names
        ' already present, so entries from several files pile up until a folder change or a clear.
        Call GetArh2FileName(strPathFile)

    End Sub
#End Region

#Region "ListViewInit"
    ''' <summary>
    ''' ListView初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ListViewInit()
        ' The column order is fixed, and other handlers read SubItems by index: 0 entry name, 1
        ' size text, 2 full path of the archive or file, 3 its file name, 4 raw byte count. Column
        ' 4 has width 0, so it stays hidden.
        With ListView1
            .Columns.Add("ファイル名", 100, HorizontalAlignment.Left)
            .Columns.Add("サイズ", 100, HorizontalAlignment.Right)
            .Columns.Add("圧縮パスファイル名", 300, HorizontalAlignment.Left)
            .Columns.Add("圧縮ファイル名", 100, HorizontalAlignment.Left)

            '2003.March SORT ADD
            .Columns.Add("サイズ(SORT)", 0, HorizontalAlignment.Right)

            .View = View.LargeIcon
            ' All columns compare as strings except column 4, which compares as Integer.
            ' ListView1_ColumnClick relies on this to sort sizes by number.
            .FullRowSelect = True
            'ListViewItemComparerオブジェクトを作成
            listViewItemSorter = New ListViewItemComparer()
            'ソートするカラムのインデックスと型を設定する
            '                    1st, 2nd ,3rd ,4th , 5th
            listViewItemSorter.ColumnModes = New ListViewItemComparer.ComparerMode() { _
                ListViewItemComparer.ComparerMode.String, _
                ListViewItemComparer.ComparerMode.String, _
                ListViewItemComparer.ComparerMode.String, _
                ListViewItemComparer.ComparerMode.String, _
                ListViewItemComparer.ComparerMode.Integer}

            'ListViewItemSorterプロパティに追加
            ListView1.ListViewItemSorter = listViewItemSorter
        End With
    End Sub
#End Region

#Region "GetArh2Name"
    ''' <summary>
    ''' アーカイブファイルをリストに表示処理
    ''' </summary>
    ''' <param name="strPathFileName"></param>
    ''' <remarks></remarks>
    Private Sub GetArh2FileName(ByVal strPathFileName As String)
        ' Dispatches on the lowercased extension. For an archive it passes the library guards,
        ' walks every entry with FindFirst and FindNext, and hands each one to AddListView. A
        ' media file is added directly with its own size. Any other extension adds nothing, and
        ' any exception is shown in a message box.
        Dim dwRet As Integer, intSize As Integer
        Dim hFind As Integer
        Dim strFileName As String, strTmp As String, strPattern As String
        Dim typIndInfo As New tagINDIVIDUALINFO
        Dim intCount As Integer


        ' "*.*" matches every entry; AddListView filters them by extension afterwards.
        strPattern = "*.*"
        strTmp = strPathFileName

        Try
            ' A name like "Clip.LZH" gives ".lzh" here, so case in file names does not matter.
            Select Case System.IO.Path.GetExtension(System.IO.Path.GetFileName(strTmp)).ToLower
                Case EXT_LZH
                    ' Running ?
                    If Not typInit.bUNLHA Then Exit Sub
                    ' Each guard exits silently before the wait cursor is set, so no cursor reset
                    ' is needed on these paths.
                    If UnlhaGetVersion = 0 Then Exit Sub
                    ' A result of -1 means the library is already running, and the listing is
                    ' skipped rather than waiting for it.
                    If UnlhaGetRunning() = -1 Then Exit Sub
                    ' A zero result from the archive check means the file is not accepted as an
                    ' archive, and it is skipped.
                    If UnlhaCheckArchive(strTmp, 1) = 0 Then Exit Sub

                    Me.Cursor = Cursors.WaitCursor

                    strTmp = strPathFileName
                    intCount = UnlhaGetFileCount(strTmp)
                    strTmp = strPathFileName

                    ' The archive is opened against this window's handle. A zero handle counts as
                    ' False, so the walk and the close are skipped when opening fails.
                    hFind = UnlhaOpenArchive(Me.Handle.ToInt32(), strTmp, 0)
                    If hFind Then
                        ' FindFirst returns 0 when it finds a first entry. Do ... Loop Until then
                        ' handles that entry before asking FindNext, and stops on its first
                        ' non-zero result, so each entry is visited once.
                        If UnlhaFindFirst(hFind, strPattern, typIndInfo) = 0 Then
                            Do
                                strFileName = typIndInfo.szFileName
                                ' dwOriginalSize is the uncompressed size of the entry, so the
                                ' list shows what extraction will produce.
                                intSize = typIndInfo.dwOriginalSize
                                strTmp = strPathFileName
                                ' The entry name goes in as the item text; the archive's full path
                                ' and its bare file name fill columns 2 and 3.
                                Call AddListView(strFileName, strTmp, System.IO.Path.GetFileName(strTmp), intSize)
                            Loop Until UnlhaFindNext(hFind, typIndInfo) <> 0
                        End If
                        ' The archive is closed only when it was opened, inside the same If as the
                        ' open call.
                        dwRet = UnlhaCloseArchive(hFind)
                    End If

                    Me.Cursor = Cursors.Default

                ' The ZIP branch repeats the LZH steps using the UnZip functions and the bUNZIP
                ' flag.
                Case EXT_ZIP
                    If Not typInit.bUNZIP Then Exit Sub
                    If UnZipGetVersion = 0 Then Exit Sub
                    If UnZipGetRunning() = -1 Then Exit Sub
                    If UnZipCheckArchive(strTmp, 1) = 0 Then Exit Sub

                    Me.Cursor = Cursors.WaitCursor

                    strTmp = strPathFileName
                    intCount = UnZipGetFileCount(strTmp)
                    strTmp = strPathFileName

                    hFind = UnZipOpenArchive(Me.Handle.ToInt32(), strTmp, 0)
                    If hFind Then
                        If UnZipFindFirst(hFind, strPattern, typIndInfo) = 0 Then
                            Do
                                strFileName = typIndInfo.szFileName
                                intSize = typIndInfo.dwOriginalSize
                                strTmp = strPathFileName
                                Call AddListView(strFileName, strTmp, System.IO.Path.GetFileName(strTmp), intSize)
                            Loop Until UnZipFindNext(hFind, typIndInfo) <> 0
                        End If
                        dwRet = UnZipCloseArchive(hFind)
                    End If

                    Me.Cursor = Cursors.Default
                    ' アビ 2003/6/18
                Case EXT_WMV, EXT_AVI, EXT_MPG, EXT_MPEG, EXT_RM, EXT_RAM
                    strTmp = strPathFileName
                    strFileName = ""
                    ' FileInfo.Length is a Long, but intSize is an Integer. A file of 2 GiB or
                    ' more overflows on assignment, and the Catch below shows that as an error, so
                    ' the file is not listed.
                    Dim fi As New System.IO.FileInfo(strPathFileName)

                    intSize = fi.Length
                    ' For a plain media file, the entry name and the file name are the same
                    ' string.
                    Call AddListView(System.IO.Path.GetFileName(strTmp), strTmp, System.IO.Path.GetFileName(strTmp), intSize)

            End Select

        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub
#End Region

#Region "AddListView"
    ''' <summary>
    ''' リストの表示処理
    ''' </summary>
    ''' <param name="strArcFile"></param>
    ''' <param name="strPathFile"></param>
    ''' <param name="strFile"></param>
    ''' <param name="intSize"></param>
    ''' <remarks></remarks>
    Private Sub AddListView(ByVal strArcFile As String, _
                            ByVal strPathFile As String, _
                            ByVal strFile As String, _
                            ByVal intSize As Integer)
        ' Only entries whose own extension is a media type with an available player are listed.
        ' Other entries inside an archive, such as text files, are ignored. The icon comes from a
        ' sample file in the install folder's ext_files subfolder, chosen by that extension.
        Dim blnAdd As Boolean
        Dim index As Integer
        Dim lvAddItem As ListViewItem
        Dim strIcoFileName As String

        ' +++ アビ 2003/6/18 +++
        blnAdd = False
        ' For example, "clip.wmv" with bWMV True takes its icon from <install>\ext_files\ext.wmv.
        ' With bWMV False, blnAdd stays False and the entry is dropped.
        Select Case System.IO.Path.GetExtension(strArcFile).ToLower
            Case EXT_RM
                If typInit.bRP Then
                    blnAdd = True
                    strIcoFileName = typInit.strInstallDir & "\ext_files\ext" & EXT_RM
                End If
            Case EXT_RAM
                If typInit.bRP Then
                    blnAdd = True
                    strIcoFileName = typInit.strInstallDir & "\ext_files\ext" & EXT_RAM
                End If
            Case EXT_WMV
                If typInit.bWMV Then
                    blnAdd = True
                    strIcoFileName = typInit.strInstallDir & "\ext_files\ext" & EXT_WMV
                End If
            Case EXT_AVI
                If typInit.bWMV Then
                    blnAdd = True
                    strIcoFileName = typInit.strInstallDir & "\ext_files\ext" & EXT_AVI
                End If
            Case EXT_MPG
                If typInit.bWMV Then
                    blnAdd = True
                    strIcoFileName = typInit.strInstallDir & "\ext_files\ext" & EXT_MPG
                End If
            Case EXT_MPEG
                If typInit.bWMV Then
                    blnAdd = True
                    strIcoFileName = typInit.strInstallDir & "\ext_files\ext" & EXT_MPEG
                End If
        End Select

        ' Duplicates are judged by item text only. If two archives each contain "a.wmv", only the
        ' first one listed appears.
        If blnAdd Then
            For index = 0 To ListView1.Items.Count - 1
                If ListView1.Items(index).Text = strArcFile Then Exit Sub
            Next
            ' With SHGFI_ICON, a non-zero return means info.hIcon holds an icon for the path. The
            ' large one goes to ImageList1 and the small one to ImageList2.
            Dim info As New SHFILEINFO
            Dim ret As IntPtr
            ret = SHGetFileInfo(strIcoFileName, 0, info, _
                Marshal.SizeOf(info), SHGFI_ICON Or SHGFI_LARGEICON)
            If Not ret.Equals(IntPtr.Zero) Then
                ImageList1.Images.Add(Icon.FromHandle(info.hIcon))
            End If
            ret = SHGetFileInfo(strIcoFileName, 0, info, _
                               Marshal.SizeOf(info), SHGFI_ICON Or SHGFI_SMALLICON)
            If Not ret.Equals(IntPtr.Zero) Then
                ImageList2.Images.Add(Icon.FromHandle(info.hIcon))
            End If

            lvAddItem = New ListViewItem()
            lvAddItem.Text = strArcFile
            Dim dblDataSize As Double : Dim strDataSize As String
            ' The `/` operator divides as Double, and Math.Round rounds halves to even. So 1536
            ' bytes gives 1.5, which rounds to 2, and 2560 gives 2.5, which also rounds to 2.
            ' "#,##0" then shows group separators, as in "1,234 KB".
            dblDataSize = Math.Round(intSize / 1024, 0)
            strDataSize = dblDataSize.ToString("#,##0") & " KB"
            lvAddItem.SubItems.Add(strDataSize)
            lvAddItem.SubItems.Add(strPathFile)
            lvAddItem.SubItems.Add(strFile)

            '2003.March SORT ADD
            lvAddItem.SubItems.Add(CType(intSize, String))

            ' The item takes the last image in ImageList1. If the large-icon lookup added nothing,
            ' it reuses the previous item's icon, or gets -1 when the list is empty.
            lvAddItem.ImageIndex = ImageList1.Images.Count - 1
            ListView1.Items.Add(lvAddItem)
        End If

    End Sub
#End Region

#Region "ListView1_SelectedIndexChanged"
    ''' <summary>
    ''' Selecting an entry mirrors the choice into FileListBox1 and the status bar, where DoPlay and
    ''' the menus read it.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        '----- ListView ----- FileListBox ----- Start
        ' SELECT 
        ListView2FileListBox_Select()

    End Sub
#End Region

#Region "FileListBox1_Click"
    ''' <summary>
    ''' Records the file list as the active view for Move_Favorites and the menu logic.
    ''' </summary>
    Private Sub FileListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileListBox1.Click
        objActiveView = sender
    End Sub
#End Region

#Region "ListView1_Click"
    ''' <summary>
    ''' Click is handled as well as selection change, so re-clicking an item that is already
    ''' selected still refreshes panel 1 and the active view.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        objActiveView = sender
        ListView2FileListBox_Select()
    End Sub
#End Region

#Region "ListView2FileListBox_Select"
    ''' <summary>
    ''' ファイルリスト、リストビューの選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ListView2FileListBox_Select()
        ' The loop finds the file-list item whose full path equals the entry's archive path in
        ' column 2 and selects it, which can raise FileListBox1_SelectedIndexChanged and clear
        ' panel 1. Panel 1 is therefore set after the loop. In favorites-list mode, FileListBox1
        ' shows another folder, so no match may be found and panel 0 stays empty.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub

        Dim index As Integer
        For index = 0 To FileListBox1.Items.Count - 1
            If FileListBox1.Path & "\" & FileListBox1.Items(index) = ListView1.SelectedItems(0).SubItems(2).Text Then
                FileListBox1.SelectedIndex = index
                Exit For
            End If
        Next
        StatusBar1.Panels(1).Text = ListView1.SelectedItems(0).Text
    End Sub
#End Region

#Region "ShowErrorMessage"
    ''' <summary>
    ''' エラー処理
    ''' </summary>
    ''' <param name="strMsg"></param>
    ''' <remarks></remarks>
    Private Sub ShowErrorMessage(ByVal strMsg As String)
        ' All error reports go through this one modal box, with the application name as its
        ' caption.
        MessageBox.Show(strMsg, "そのまま Player", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
#End Region

#Region "DoPlay"
    ''' <summary>
    ''' 再生処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DoPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click, MenuItem16.Click, FileListBox1.DoubleClick, ListView1.DoubleClick
        ' Panel 0 holds the archive or media file path and panel 1 the chosen entry name. When no
        ' entry is chosen, the name is taken from the path, so "C:\v\a.wmv" with an empty panel 1
        ' gives "a.wmv".
        Dim strPath As String, strFile As String

        strPath = StatusBar1.Panels(0).Text
        strFile = StatusBar1.Panels(1).Text
        ' アビ　1/8追加
        If strFile.Length = 0 Then
            strFile = System.IO.Path.GetFileName(strPath)
        End If
        Try
            ' アビ　1/8追加
            If MenuItem10.Checked AndAlso strPath.Length = 0 Then
                ' In favorites-list mode panel 0 is empty, so the path comes from the selected
                ' item's column 2. With no item selected, SelectedItems(0) throws, and the Catch
                ' shows that as an error.
                strPath = ListView1.SelectedItems(0).SubItems(2).Text
            End If

            ' When the resolved name is itself .lzh or .zip, no entry was chosen, so nothing is
            ' played.
            Select Case System.IO.Path.GetExtension(strFile).ToLower
                Case EXT_LZH, EXT_ZIP
                    Exit Sub
                Case Else
                    ' Dir returns "" when no match is found. A copy already in the temp folder is
                    ' taken to mean that clip is playing, and a second player is refused.
                    If Dir(typInit.strTempDir & "\" & strFile) <> "" Then
                        ShowErrorMessage("再生中")
                        Exit Sub
                    End If
            End Select

            Me.Cursor = Cursors.WaitCursor

            ' This choice follows the container path, not the entry: an archive is extracted, and
            ' a plain media file is copied into the temp folder.
            Select Case System.IO.Path.GetExtension(strPath).ToLower
                Case EXT_LZH
                    Dim strDeCommand As String, strLogFile As String
                    Dim dwRet As Integer, intRecovery As Integer
                    ' Example: archive C:\a.lzh, temp D:\T and entry x.wmv give "e "C:\a.lzh" -a1 -c
                    ' -p "D:\T\" "x.wmv"", each path quoted so that a space does not split it. The
                    ' entry lands in the temp folder under its own name.
                    strDeCommand = "e """ & strPath & """ -a1 -c -p """ & typInit.strTempDir & "\" & """ """ & strFile & """"
                    strLogFile = typInit.strTempDir & "\" & "Log\lzhlogs.txt"
                    intRecovery = 1024
                    ' Extraction is refused while the library is already running; the cursor is
                    ' reset before leaving.
                    If UnlhaGetRunning() = -1 Then  ' 常駐してる場合は-1
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        dwRet = Unlha(Me.Handle.ToInt32(), strDeCommand, strLogFile, intRecovery)
                    End If
                    ' Any result but 0 means the entry was not extracted, so no player is opened.
                    If dwRet <> 0 Then ShowErrorMessage(strFile & "を解凍できませんでした。") : Me.Cursor = Cursors.Default : Exit Sub

                Case EXT_ZIP
                    Dim strDeCommand As String, strLogFile As String
                    Dim dwRet As Integer, intRecovery As Integer
                    ' Example: archive C:\a.zip, temp D:\T and entry x.wmv give "-xv "C:\a.zip"
                    ' "D:\T\" "x.wmv"".
                    strDeCommand = "-xv """ & strPath & """ """ & typInit.strTempDir & "\" & """ """ & strFile & """"
                    ' Both archive branches write to the same log file in temp\Log.
                    strLogFile = typInit.strTempDir & "\" & "Log\lzhlogs.txt"
                    intRecovery = 1024
                    If UnZipGetRunning() = -1 Then  ' 常駐してる場合は-1
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        dwRet = UnZip(Me.Handle.ToInt32(), strDeCommand, strLogFile, intRecovery)
                    End If
                    If dwRet <> 0 Then ShowErrorMessage(strFile & "を解凍できませんでした。") : Me.Cursor = Cursors.Default : Exit Sub

                Case EXT_WMV, EXT_AVI, EXT_MPG, EXT_MPEG, EXT_RM, EXT_RAM
                    ' Plain files are copied too, so every player reads from the temp folder and
                    ' the user's original file is never opened by a player.
                    File.Copy(strPath, typInit.strTempDir & "\" & strFile, True)
            End Select

            '***** Ver 1.1.5 2003/01/08 -->>

            '-- 2003/3/19
            Select Case System.IO.Path.GetExtension(strFile).ToLower
                ' The player is chosen by the entry's extension: the four video types open in
                ' Form3 and .rm/.ram in Form2. Each play opens a new window, which is shown before
                ' its title and source are set.
                Case EXT_WMV, EXT_AVI, EXT_MPG, EXT_MPEG
                    Dim frm As Form3
                    frm = New Form3
                    frm.Show()
                    '2... File Name
                    frm.SetTitle = strFile
                    'Temp Dir Path
                    '2... File Path Name
                    frm.DoPlay_Source = typInit.strTempDir & "\" & strFile

                Case EXT_RM, EXT_RAM
                    'REALPLAYER DISP 2003/3/13
                    Dim frm As Form2
                    frm = New Form2
                    frm.Show()
                    '2... File Name
                    frm.SetTitle = strFile
                    '2... File Path Name
                    frm.DoPlay_Source = typInit.strTempDir & "\" & strFile

            End Select
            '***** Ver 1.1.5 2003/01/08 <<--
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' The cursor is reset here too, because an exception can be raised after the wait
            ' cursor was set.
            ShowErrorMessage(ex.Message)
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region "リストクリア"
    ''' <summary>
    ''' リストクリア処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        ' Clearing both panels leaves the play and menu logic with no current selection.
        ListView1.Items.Clear()
        StatusBar1.Panels(0).Text = ""
        StatusBar1.Panels(1).Text = ""

    End Sub
#End Region

#Region "Form1_Resize/Move"
    ''' <summary>
    ''' 新しい位置・サイズ設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Position and size are recorded on every move or resize, so the settings saved at closing
        ' reflect the window's last bounds.
        typFL.posLoc = Me.Location
        typFL.posSize = Me.Size
    End Sub
    Private Sub Form1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        typFL.posLoc = Me.Location
        typFL.posSize = Me.Size
    End Sub
#End Region

#Region "終了処理"
    ''' <summary>
    ''' 終了処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' If an earlier handler has already cancelled the close, no prompt is shown.
        If e.Cancel = True Then
            Exit Sub
        Else
            ' No keeps the window open. Yes saves the settings, and PutRegInit runs only when
            ' PutReg returns -1. Neither result stops the close.
            Dim ret As DialogResult = MessageBox.Show("そのまま Playerを終了します。" & vbCr & "よろしいですか？", "終了確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ret = DialogResult.No Then
                e.Cancel = True
            Else
                If PutReg() = -1 Then
                    If PutRegInit() = -1 Then
                    End If
                End If
            End If
        End If
    End Sub
#End Region

#Region "Panel_Splitter_Resize/Move"
    ''' <summary>
    ''' パネルのサイズ調整
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Splitter_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Splitter1.Move, Splitter2.Move
        ' Both panel sizes are recorded whenever either splitter moves; Form1_Load reads them back
        ' at the next start.
        typFL.posDirPanel.Height = Panel1.Height
        typFL.posDirPanel.Width = Panel1.Width
        typFL.posFilePanel.Height = Panel2.Height
        typFL.posFilePanel.Width = Panel2.Width
    End Sub
#End Region

#Region "コンテキストメニュー"
    ''' <summary>
    ''' コンテキストメニューの表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DoContextMenu(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.MouseEventArgs) _
                             Handles FileListBox1.MouseDown, ListView1.MouseDown
        ' Runs only for the right button. It configures the items of ContextMenu1 for the current
        ' selection, then assigns the menu to the clicked control before it opens. For a file-list
        ' selection with another extension, the control keeps whatever menu it had before.
        Dim strPathFileName As String
        If e.Button = MouseButtons.Right Then
            If sender Is FileListBox1 Then
                If FileListBox1.Items.Count > 0 Then
                    ' The file list judges by the selected file's path in panel 0; ListView1
                    ' judges by the entry name in panel 1.
                    strPathFileName = StatusBar1.Panels(0).Text
                    Select Case System.IO.Path.GetExtension(strPathFileName).ToLower
                        ' For an archive chosen in the file list, play (MenuItem16) and list clear
                        ' (MenuItem18) are hidden. Move to favorites (MenuItem17), refresh
                        ' (MenuItem32), rename (MenuItem22) and delete (MenuItem20) are shown.
                        Case EXT_LZH, EXT_ZIP
                            MenuItem16.Visible = False
                            MenuItem17.Enabled = True
                            MenuItem17.Visible = True
                            MenuItem19.Visible = True
                            MenuItem32.Enabled = True
                            MenuItem32.Visible = True
                            MenuItem18.Visible = False
                            MenuItem21.Visible = False
                            MenuItem22.Enabled = True
                            MenuItem22.Visible = True
                            MenuItem23.Visible = True
                            MenuItem20.Enabled = True
                            MenuItem20.Visible = True
                            ' 2002/12/28
                            If MenuItem8.Checked Then  'お気に入り整理モード？
                                MenuItem17.Enabled = False
                            End If

                            FileListBox1.ContextMenu = ContextMenu1

                            ' アビ　1/8追加
                        Case EXT_WMV, EXT_AVI, EXT_MPG, EXT_MPEG, EXT_RM, EXT_RAM
                            ' Media items get a menu only when at least one player is available;
                            ' otherwise the control's previous menu stays.
                            If typInit.bWMV Or typInit.bRP Then
                                MenuItem16.Enabled = True
                                MenuItem16.Visible = True
                                MenuItem17.Enabled = True
                                MenuItem17.Visible = True
                                MenuItem19.Visible = True
                                MenuItem32.Visible = False
                                MenuItem18.Visible = False
                                MenuItem21.Visible = False
                                MenuItem22.Enabled = True
                                MenuItem22.Visible = True
                                MenuItem23.Visible = True
                                MenuItem20.Enabled = True
                                MenuItem20.Visible = True
                                ' 2002/12/28
                                If MenuItem8.Checked Then  'お気に入り整理モード？
                                    ' Organize mode disables both play and move to favorites.
                                    MenuItem16.Enabled = False
                                    MenuItem17.Enabled = False
                                End If
                                FileListBox1.ContextMenu = ContextMenu1
                            End If
                    End Select
                End If
            ElseIf sender Is ListView1 Then
                If ListView1.Items.Count > 0 Then
                    ' The entry name in panel 1 drives the choice here, since one archive can hold
                    ' several entries.
                    strPathFileName = StatusBar1.Panels(1).Text
                    Select Case System.IO.Path.GetExtension(strPathFileName).ToLower
                        ' アビ 2003/6/18 add
                        Case EXT_WMV, EXT_AVI, EXT_MPG, EXT_MPEG, EXT_RM, EXT_RAM
                            If typInit.bWMV Or typInit.bRP Then
                                MenuItem16.Enabled = True
                                MenuItem16.Visible = True
                                MenuItem17.Enabled = True
                                MenuItem17.Visible = True
                                MenuItem19.Visible = True
                                MenuItem32.Visible = False
                                MenuItem18.Enabled = True
                                MenuItem18.Visible = True
                                MenuItem21.Visible = True
                                MenuItem22.Visible = False
                                MenuItem23.Visible = False
                                MenuItem20.Visible = False
                                ' 2002/12/28
                                If MenuItem10.Checked Then  'お気に入りリストモード？
                                    MenuItem17.Enabled = False
                                    MenuItem18.Enabled = False
                                End If
                                ListView1.ContextMenu = ContextMenu1
                            End If
                        Case Else
                            ' Any other entry name, including an empty panel 1, leaves only list
                            ' clearing and the items shown with it.
                            MenuItem16.Visible = False
                            MenuItem17.Visible = False
                            MenuItem19.Visible = False
                            MenuItem32.Visible = False
                            MenuItem18.Enabled = True
                            MenuItem18.Visible = True
                            MenuItem21.Visible = True
                            MenuItem22.Visible = False
                            MenuItem23.Visible = False
                            MenuItem20.Visible = False
                            ' 2002/12/28
                            If MenuItem10.Checked Then  'お気に入りリストモード？
                                MenuItem17.Enabled = False
                                MenuItem18.Enabled = False
                            End If
                            ListView1.ContextMenu = ContextMenu1
                    End Select
                End If
            End If
        End If
    End Sub
#End Region

#Region "Favorites図示処理"
    ''' <summary>
    ''' Favorites図示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        ' Toggles favorites-list mode. Entering it hides the browsing controls and disables
        ' MenuItem7 and MenuItem8, then lists every file in the favorites folder in a tinted
        ' ListView1. Leaving it restores the controls, the colour and the title, and empties the
        ' list.
        Dim strFav() As String
        Dim strPathFileName As String
        If MenuItem10.Checked = True Then
            FileListBox1.Visible = True
            DirListBox1.Visible = True
            DriveListBox1.Visible = True
            Panel2.Visible = True
            Panel1.Visible = True
            Splitter1.Visible = True
            Splitter2.Visible = True
            MenuItem7.Enabled = True
            MenuItem8.Enabled = True
            MenuItem10.Checked = False
            ListView1.BackColor = clBackColor
            Me.Text = "そのまま Player"
            ListView1.Items.Clear()
            StatusBar1.Panels(0).Text = ""
            StatusBar1.Panels(1).Text = ""

        Else
            '-- 2003/8/6 ------------------------------------------
            If FileListBox1.SelectedIndex > -1 Then
                ' The file-list selection is cleared first, so a stale file choice does not carry
                ' over into list mode.
                FileListBox1.SetSelected(FileListBox1.SelectedIndex, False)
            End If
            '------------------------------------------------------------

            FileListBox1.Visible = False
            DirListBox1.Visible = False
            DriveListBox1.Visible = False
            Panel2.Visible = False
            Panel1.Visible = False
            Splitter1.Visible = False
            Splitter2.Visible = False
            MenuItem7.Enabled = False
            MenuItem8.Enabled = False
            MenuItem10.Checked = True
            ' The current colour is saved before the tint, so leaving this mode restores it.
            clBackColor = ListView1.BackColor
            ListView1.BackColor = Color.FromName("PapayaWhip") 'favorites dir
            Me.Text = "そのまま Player-お気に入りリスト"
            ListView1.Items.Clear()
            ' Only top-level files are read. Each one goes through GetArh2FileName, so archives
            ' expand into their media entries and unsupported types add nothing.
            strFav = Directory.GetFiles(typInit.strFavoritesDir)
            For Each strPathFileName In strFav
                Call GetArh2FileName(strPathFileName)
            Next
            StatusBar1.Panels(0).Text = ""
            StatusBar1.Panels(1).Text = ""
        End If

    End Sub
#End Region

#Region "お気に入り処理 MenuItem7_Click"
    ''' <summary>
    ''' お気に入り処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Move_Favorites(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles MenuItem7.Click, MenuItem17.Click

        ' The source depends on the last clicked control. For a ListView1 item, columns 3 and 2
        ' give the containing file's name and path, so the whole archive moves, not only the
        ' entry. An existing file of the same name in favorites makes File.Move throw, and that is
        ' shown as an error.
        Dim strNewName As String
        Dim strPathFileName As String
        If objActiveView Is Nothing Then Exit Sub
        If objActiveView Is FileListBox1 Then
            If FileListBox1.Items.Count = 0 Then Exit Sub
            If FileListBox1.SelectedIndex = -1 Then Exit Sub
            strNewName = FileListBox1.Text
            strPathFileName = FileListBox1.Path & "\" & FileListBox1.Text
        ElseIf objActiveView Is ListView1 Then
            If ListView1.Items.Count = 0 Then Exit Sub
            If ListView1.SelectedItems.Count = 0 Then Exit Sub
            strNewName = ListView1.SelectedItems(0).SubItems(3).Text 'ファイル名
            strPathFileName = ListView1.SelectedItems(0).SubItems(2).Text 'パスファイル名
        Else
            Exit Sub
        End If

        ' A source that no longer exists is ignored without a message.
        If Not File.Exists(strPathFileName) Then Exit Sub

        Try
            File.Move(strPathFileName, typInit.strFavoritesDir & "\" & strNewName)

            'リストクリア
            FileListBox1.Refresh()
            ' Both views are reset after the move, because the listed entries may point at a file
            ' that has just left the folder.
            ListView1.Items.Clear()
            StatusBar1.Panels(0).Text = ""
            StatusBar1.Panels(1).Text = ""
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub
#End Region

#Region "File_削除 MenuItem3_Click"
    ''' <summary>
    ''' 削除処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub File_Delete(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                            Handles MenuItem3.Click, MenuItem20.Click

        ' Deletion always uses FileListBox1's selection, whatever view was clicked. With no
        ' selection, Text is "" and the path ends in "\", which File.Exists rejects, so nothing
        ' happens.
        Dim strNewName As String = FileListBox1.Text
        Dim strPathFileName As String = FileListBox1.Path & "\" & FileListBox1.Text


        If Not File.Exists(strPathFileName) Then Exit Sub

        If MessageBox.Show(strPathFileName & "を削除します。" & vbCrLf & "よろしいですか。", _
                            "削除確認", _
                            MessageBoxButtons.OKCancel, _
                            MessageBoxIcon.Question) = DialogResult.OK Then

            Try
                ' A failed delete shows the error and leaves both lists untouched.
                File.Delete(strPathFileName)
            Catch ex As Exception
                ShowErrorMessage(ex.Message)
                Exit Sub
            End Try

            'リストクリア
            FileListBox1.Refresh()
            ListView1.Items.Clear()
            StatusBar1.Panels(0).Text = ""
            StatusBar1.Panels(1).Text = ""
        End If
    End Sub
#End Region

#Region "お気入り整理"
    ''' <summary>
    ''' お気入り整理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        ' Toggles organize mode. Entering it hides everything except the file list, docks that
        ' list to fill the window, points it at the favorites folder and disables play, favorites
        ' move and list mode. Leaving it docks the list back to the top and restores the folder
        ' and colour.
        If MenuItem8.Checked Then
            Panel2.Dock = DockStyle.Top
            ListView1.Visible = True
            DirListBox1.Visible = True
            DriveListBox1.Visible = True
            Panel3.Visible = True
            Panel1.Visible = True
            Splitter1.Visible = True
            Splitter2.Visible = True
            MenuItem2.Enabled = True
            MenuItem7.Enabled = True
            MenuItem10.Enabled = True
            MenuItem8.Checked = False
            ' This path was saved when the mode was entered.
            FileListBox1.Path = strFileListBoxPath
            FileListBox1.BackColor = clBackColor 'maincolor
            Me.Text = "そのまま Player"
        Else
            ListView1.Visible = False
            DirListBox1.Visible = False
            DriveListBox1.Visible = False
            Panel3.Visible = False
            Panel1.Visible = False
            Splitter1.Visible = False
            Splitter2.Visible = False
            ' The dock is changed after the other panels are hidden, so the file list takes the
            ' whole client area.
            Panel2.Dock = DockStyle.Fill
            MenuItem2.Enabled = False
            MenuItem7.Enabled = False
            MenuItem10.Enabled = False
            MenuItem8.Checked = True
            ' The current folder and colour are saved before switching, so leaving the mode can
            ' restore both.
            strFileListBoxPath = FileListBox1.Path
            FileListBox1.Path = typInit.strFavoritesDir
            clBackColor = FileListBox1.BackColor
            FileListBox1.BackColor = Color.FromName("LavenderBlush")
            Me.Text = "そのまま Player-お気に入りの整理"
        End If
    End Sub
#End Region

#Region "バージョン情報処理"
    ''' <summary>
    ''' The dialog is modal and is disposed once it closes.
    ''' </summary>
    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        Dim frmVerInfo As VerInfoDialog
        frmVerInfo = New VerInfoDialog
        frmVerInfo.ShowDialog()
        frmVerInfo.Dispose()
    End Sub

#End Region

#Region "Sort"
    ''' <summary>
    ''' Both menu items sort by the entry name in column 0; only the order differs.
    ''' </summary>
    Private Sub ListView_Sort(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles MenuItem24.Click, MenuItem25.Click
        If sender Is Me.MenuItem24 Then
            '昇順
            listViewItemSorter.Column = 0
            listViewItemSorter.Order = SortOrder.Ascending
            ListView1.Sort()
        ElseIf sender Is Me.MenuItem25 Then
            '降順
            listViewItemSorter.Column = 0
            listViewItemSorter.Order = SortOrder.Descending
            ListView1.Sort()
        End If
    End Sub

    'カラムをクリックしたときにソートする
    Private Sub ListView1_ColumnClick( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        'クリックされたカラムをセットし、ソートする
        If e.Column = 1 Then
            'size
            listViewItemSorter.Column = 4
        Else
            ' Clicks on column 1 sort by hidden column 4, which holds raw bytes compared as
            ' Integer. Comparing the size text as strings would put "12 KB" before "9 KB". Other
            ' columns sort by themselves.
            listViewItemSorter.Column = e.Column
        End If

        '並び順が未設定なら昇順にする
        If listViewItemSorter.Order = SortOrder.None Then
            ' The order is set only when it is still None. Clicking a column never reverses it, so
            ' it stays as the menus last set it.
            listViewItemSorter.Order = SortOrder.Ascending
        End If
        'ソートする
        ListView1.Sort()
    End Sub
#End Region

#Region "Rename"
    ''' <summary>
    ''' Renames the file selected in FileListBox1 through the Form4 dialog, which edits only the
    ''' base name. After the move, the file list is reread and the new name reselected. The loop
    ''' over ListView1 updates only the first item whose path matches the old one, because it exits
    ''' on that match.
    ''' </summary>
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        Dim strOldFilename As String = FileListBox1.Text
        Dim strNewFilename As String
        Dim strPathFileName As String = FileListBox1.Path & "\" & FileListBox1.Text
        If Not File.Exists(strPathFileName) Then Exit Sub

        Dim frm As Form4 : frm = New Form4
        frm.SetFileName = Path.GetFileNameWithoutExtension(strOldFilename)
        If frm.ShowDialog = DialogResult.OK Then
            strNewFilename = frm.GetNewFileName
            ' Only the base name is edited; the old extension is kept. For example, "clip.lzh"
            ' renamed to "new" becomes "new.lzh". If that name is taken, the error is shown and
            ' nothing is renamed.
            Try
                File.Move(strPathFileName, FileListBox1.Path & "\" & strNewFilename & Path.GetExtension(strOldFilename))
            Catch ex As Exception
                ShowErrorMessage(ex.Message)
                frm.Dispose()
                Exit Sub
            End Try
            ' Refresh rereads the folder, so the loop below can find the new name.
            FileListBox1.Refresh()
            Dim index As Integer
            For index = 0 To FileListBox1.Items.Count - 1
                If FileListBox1.Items(index) = strNewFilename & Path.GetExtension(strOldFilename) Then
                    FileListBox1.SelectedIndex = index
                    Exit For
                End If
            Next
            For index = 0 To ListView1.Items.Count - 1
                'パスファイル名？
                If ListView1.Items(index).SubItems(2).Text = strPathFileName Then
                    'パスファイル名
                    ListView1.Items(index).SubItems(2).Text = FileListBox1.Path & "\" & strNewFilename & Path.GetExtension(strOldFilename)
                    'ファイル名
                    ListView1.Items(index).SubItems(3).Text = strNewFilename & Path.GetExtension(strOldFilename)
                    'ステータス表示
                    StatusBar1.Panels(0).Text = FileListBox1.Path & "\" & strNewFilename & Path.GetExtension(strOldFilename)
                    Exit For
                End If
            Next
        End If
        ' The dialog is disposed on both OK and Cancel; the error path above disposes it before
        ' leaving.
        frm.Dispose()

    End Sub
#End Region

#Region "Listviewchange"
    ''' <summary>
    ''' One handler serves the four view items by comparing the sender.
    ''' </summary>
    Private Sub ListViewChange(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles MenuItem28.Click, MenuItem29.Click, MenuItem30.Click, MenuItem31.Click
        If sender Is Me.MenuItem28 Then
            '大きいｱｲｺﾝ
            ListView1.View = View.LargeIcon
        ElseIf sender Is Me.MenuItem29 Then
            '小さいｱｲｺﾝ
            ListView1.View = View.SmallIcon
        ElseIf sender Is Me.MenuItem30 Then
            '一覧
            ListView1.View = View.List
        ElseIf sender Is Me.MenuItem31 Then
            '詳細
            ListView1.View = View.Details
        End If

    End Sub

    ''' <summary>
    ''' Rereads the current folder so the file list shows changes made outside the program.
    ''' </summary>
    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        '最新の状態に更新
        FileListBox1.Refresh()
    End Sub
#End Region

#Region "配布パス"
    ''' <summary>
    ''' The dialog's result triggers no action here; the form is disposed after it closes.
    ''' </summary>
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        Dim frm As Form5
        frm = New Form5
        If frm.ShowDialog() = DialogResult.OK Then
        End If
        frm.Dispose()

    End Sub

#End Region

#Region "Menuクリック時の状態を設定"
    ''' <summary>
    ''' Runs as the menu opens and uses the same panel logic as DoPlay. All three items are disabled
    ''' first, then re-enabled by extension, so an empty or unknown name leaves all three disabled.
    ''' </summary>
    Private Sub MenuItem1_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Select, MenuItem6.Select
        Dim strPathFileName As String, strFile As String
        strPathFileName = StatusBar1.Panels(0).Text
        strFile = StatusBar1.Panels(1).Text
        ' アビ　1/8追加
        If strFile.Length = 0 Then
            strFile = System.IO.Path.GetFileName(strPathFileName)
        End If
        ' アビ　1/8追加
        If MenuItem10.Checked AndAlso strPathFileName.Length = 0 AndAlso ListView1.SelectedItems.Count > 0 Then
            ' The extra SelectedItems check means the ListView1 path is read only when an item is
            ' selected, so this cannot throw when nothing is selected.
            strPathFileName = ListView1.SelectedItems(0).SubItems(2).Text
        End If

        MenuItem2.Enabled = False
        MenuItem3.Enabled = False
        MenuItem7.Enabled = False

        Select Case System.IO.Path.GetExtension(strFile).ToLower
            Case EXT_LZH, EXT_ZIP
                MenuItem2.Enabled = False
                MenuItem3.Enabled = True
                MenuItem7.Enabled = True
                If MenuItem8.Checked Then  'お気に入り整理モード？
                    MenuItem7.Enabled = False
                End If
            Case EXT_WMV, EXT_AVI, EXT_MPG, EXT_MPEG, EXT_RM, EXT_RAM
                If typInit.bWMV Or typInit.bRP Then
                    MenuItem2.Enabled = True
                    MenuItem3.Enabled = False
                    MenuItem7.Enabled = True
                    ' Delete is enabled for media only when the file list was clicked last,
                    ' because File_Delete always reads FileListBox1.
                    If objActiveView Is FileListBox1 Then
                        MenuItem3.Enabled = True
                    End If
                    If MenuItem10.Checked Then  'お気に入りリストモード？
                        MenuItem7.Enabled = False
                    End If
                End If
        End Select
    End Sub
#End Region

#Region "終了処理 MenuItem5_Click"
    ''' <summary>
    ''' 終了処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Going through Close runs OnClosing, so the confirmation and the settings save happen
        ' here too.
        Me.Close()
    End Sub
#End Region

#Region "ヘルプ"
    ''' <summary>
    ''' ヘルプ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        ' Any exception from opening the help file is ignored, so the user sees nothing when it
        ' fails.
        Try
            Help.ShowHelp(Me, Application.StartupPath & "\SONOMAMA.chm")
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
