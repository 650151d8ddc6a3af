Imports System.Diagnostics
Imports System.IO.Compression
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as a user would: it starts through the licence dialog, dialogs are answered
''' when they open, and clicks raise the events that the program handles.
''' </summary>
Friend Module Driver

    ' The OnOpen timers still waiting, stopped by CloseAll so that none answers another test.
    Private lstWaiting As New List(Of Timer)

    ''' <summary>
    ''' An exception that a handler lets out fails the test, where Mono would show its modal
    ''' exception dialog and wait.
    ''' </summary>
    Sub New()
        AddHandler Application.ThreadException, Sub(sender, e) Throw e.Exception
    End Sub

    ''' <summary>
    ''' A new folder for one test, with a videos folder in it.
    ''' </summary>
    Function NewFolder() As String
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "sonomama-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(strDir, "videos"))
        Return strDir
    End Function

    ''' <summary>
    ''' A file of intSize bytes that differ from file to file.
    ''' </summary>
    Function MakeFile(ByVal strPath As String, ByVal intSize As Integer) As Byte()
        Dim bytData(intSize - 1) As Byte
        Call New Random(strPath.GetHashCode()).NextBytes(bytData)
        File.WriteAllBytes(strPath, bytData)
        Return bytData
    End Function

    ''' <summary>
    ''' An LZH archive of the named files in strDir, made by jlha.
    ''' </summary>
    Sub MakeLzh(ByVal strDir As String, ByVal strArchive As String, ByVal ParamArray strFiles() As String)
        Dim psi As New ProcessStartInfo("jlha", "a " & strArchive & " " & String.Join(" ", strFiles))
        psi.WorkingDirectory = strDir
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using prc As Process = Process.Start(psi)
            prc.StandardOutput.ReadToEnd()
            prc.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' A ZIP archive of the named files in strDir.
    ''' </summary>
    Sub MakeZip(ByVal strDir As String, ByVal strArchive As String, ByVal ParamArray strFiles() As String)
        Using zip As New ZipArchive(File.Create(Path.Combine(strDir, strArchive)), ZipArchiveMode.Create)
            For Each strFile As String In strFiles
                Dim bytData As Byte() = File.ReadAllBytes(Path.Combine(strDir, strFile))
                Using dst As Stream = zip.CreateEntry(strFile).Open()
                    dst.Write(bytData, 0, bytData.Length)
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Saves settings that point the program at strDir's videos folder, as the start command
    ''' does, then starts Form1 as Main does, choosing the trial in the licence dialog.
    ''' </summary>
    Function StartForm1(ByVal strDir As String) As Form1
        typInit.strInstallDir = Application.StartupPath
        typInit.strTempDir = strDir & "\Temp"
        typInit.strFavoritesDir = strDir & "\Favorites"
        typInit.strDrivePos = "/"
        typInit.strDirPos = strDir & "/videos"
        PutRegInit()
        Return StartAgain()
    End Function

    ''' <summary>
    ''' Starts Form1 with the settings saved last.
    ''' </summary>
    Function StartAgain() As Form1
        OnOpen("frmLicenseReg", Sub(frm) ChooseTrial(CType(frm, frmLicenseReg)))
        Dim frm1 As New Form1
        frm1.Show()
        Application.DoEvents()
        Return frm1
    End Function

    Sub ChooseTrial(ByVal frm As frmLicenseReg)
        frm.rbTrayal.Checked = True
        frm.cmdRegSet.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs act on the next form of that type name to be shown, from the message loop, so that
    ''' a modal dialog can be answered.
    ''' </summary>
    Sub OnOpen(ByVal strTypeName As String, ByVal act As Action(Of Form))
        Dim tmr As New Timer With {.Interval = 50}
        lstWaiting.Add(tmr)
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms
                                     If frm.GetType().Name = strTypeName AndAlso frm.Visible Then
                                         tmr.Dispose()
                                         act(frm)
                                         Exit Sub
                                     End If
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>
    ''' Answers the next message box with dlgAnswer; its text goes into the list.
    ''' </summary>
    Sub AnswerMessage(ByVal dlgAnswer As DialogResult, ByVal lstTexts As List(Of String))
        OnOpen("MessageBoxForm", Sub(frm)
                                     lstTexts.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)))
                                     frm.DialogResult = dlgAnswer
                                 End Sub)
    End Sub

    ''' <summary>
    ''' Raises a control's event as the user's action does, through its On... method.
    ''' </summary>
    Sub Raise(ByVal ctl As Control, ByVal strMethod As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, New Object() {e})
        Application.DoEvents()
    End Sub

    Sub ClickOn(ByVal ctl As Control)
        Raise(ctl, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Selects a file in the file list by name, as a click on it does.
    ''' </summary>
    Sub SelectFile(ByVal frm As Form1, ByVal strName As String)
        frm.FileListBox1.SelectedIndex = frm.FileListBox1.Items.IndexOf(strName)
        ClickOn(frm.FileListBox1)
    End Sub

    ''' <summary>
    ''' Selects a ListView entry by name, as a click on it does.
    ''' </summary>
    Sub SelectEntry(ByVal frm As Form1, ByVal strName As String)
        For Each lvItem As ListViewItem In frm.ListView1.Items
            lvItem.Selected = (lvItem.Text = strName)
        Next
        ClickOn(frm.ListView1)
    End Sub

    Function EntryNames(ByVal frm As Form1) As String()
        Return frm.ListView1.Items.Cast(Of ListViewItem).Select(Function(lvItem) lvItem.Text).ToArray()
    End Function

    Function FileNames(ByVal frm As Form1) As String()
        Return frm.FileListBox1.Items.Cast(Of String).ToArray()
    End Function

    Function OpenForm(ByVal strTypeName As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(frm) frm.GetType().Name = strTypeName)
    End Function

    ''' <summary>
    ''' Closes every open window without asking.
    ''' </summary>
    Sub CloseAll()
        lstWaiting.ForEach(Sub(tmr) tmr.Dispose())
        lstWaiting.Clear()
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray()
            frm.Dispose()
        Next
    End Sub

End Module
