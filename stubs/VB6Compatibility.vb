' Stand-in for the drive, folder and file list controls of Microsoft.VisualBasic.Compatibility.VB6,
' a library that is not to be had on this machine. WinForms lists over the real file system, with
' only the members that the program uses. Setting a property from code raises no
' SelectedIndexChanged; a pick by the user does.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Drop-down of the machine's drives.
    ''' </summary>
    Public Class DriveListBox
        Inherits ComboBox

        Private blnSetting As Boolean

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Items.AddRange(Directory.GetLogicalDrives())
        End Sub

        Public Property Drive() As String
            Get
                Return CStr(SelectedItem)
            End Get
            Set(ByVal Value As String)
                blnSetting = True
                SelectedIndex = Items.IndexOf(Value)
                blnSetting = False
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If Not blnSetting Then MyBase.OnSelectedIndexChanged(e)
        End Sub
    End Class

    ''' <summary>
    ''' The folder Path with its ancestors above it and its subfolders below it. DirListIndex is -1
    ''' for Path itself, -2 for its parent and so on up, 0 to n-1 for the subfolders.
    ''' </summary>
    Public Class DirListBox
        Inherits ListBox

        Private strPath As String = ""
        Private lstPaths As New List(Of String)
        Private intAncestors As Integer
        Private blnSetting As Boolean

        Public Property Path() As String
            Get
                Return strPath
            End Get
            Set(ByVal Value As String)
                Dim lstChain As New List(Of DirectoryInfo)
                Dim di As DirectoryInfo = New DirectoryInfo(Value)
                Dim strSub As String() = Directory.GetDirectories(di.FullName)
                Array.Sort(strSub, StringComparer.OrdinalIgnoreCase)
                Do While di IsNot Nothing
                    lstChain.Insert(0, di)
                    di = di.Parent
                Loop
                blnSetting = True
                BeginUpdate()
                Items.Clear()
                lstPaths.Clear()
                For Each di In lstChain
                    lstPaths.Add(di.FullName)
                    Items.Add(New String(" "c, 2 * (lstPaths.Count - 1)) & di.Name)
                Next
                For Each strDir As String In strSub
                    lstPaths.Add(strDir)
                    Items.Add(New String(" "c, 2 * lstChain.Count) & IO.Path.GetFileName(strDir))
                Next
                intAncestors = lstChain.Count
                strPath = Value
                SelectedIndex = intAncestors - 1
                EndUpdate()
                blnSetting = False
            End Set
        End Property

        Public ReadOnly Property DirListIndex() As Integer
            Get
                Return SelectedIndex - intAncestors
            End Get
        End Property

        Public ReadOnly Property DirList(ByVal index As Integer) As String
            Get
                Return lstPaths(index + intAncestors)
            End Get
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If Not blnSetting Then MyBase.OnSelectedIndexChanged(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            If SelectedIndex >= 0 Then Path = DirList(DirListIndex)
            MyBase.OnDoubleClick(e)
        End Sub
    End Class

    ''' <summary>
    ''' The names of the files in Path that match Pattern ("*.a;*.b", any case).
    ''' </summary>
    Public Class FileListBox
        Inherits ListBox

        Private strPath As String = ""
        Private strPattern As String = "*.*"
        Private blnSetting As Boolean

        Public Property Path() As String
            Get
                Return strPath
            End Get
            Set(ByVal Value As String)
                strPath = Value
                Refresh()
            End Set
        End Property

        Public Property Pattern() As String
            Get
                Return strPattern
            End Get
            Set(ByVal Value As String)
                strPattern = Value
                If strPath.Length > 0 Then Refresh()
            End Set
        End Property

        Public ReadOnly Property FileName() As String
            Get
                If SelectedIndex < 0 Then Return ""
                Return CStr(SelectedItem)
            End Get
        End Property

        ''' <summary>
        ''' Reads the folder again, keeping the selected name where it is still there. WinForms
        ''' calls it too, when the control is enabled or disabled.
        ''' </summary>
        Public Overrides Sub Refresh()
            Dim lstNames As New List(Of String)
            Dim strSelected As String = FileName
            If strPath.Length = 0 Then Exit Sub
            For Each strFile As String In Directory.GetFiles(strPath)
                Dim strName As String = IO.Path.GetFileName(strFile)
                For Each strPtn As String In strPattern.Split(";"c)
                    If strName.ToLower Like strPtn.ToLower Then
                        lstNames.Add(strName)
                        Exit For
                    End If
                Next
            Next
            lstNames.Sort(StringComparer.OrdinalIgnoreCase)
            blnSetting = True
            BeginUpdate()
            Items.Clear()
            Items.AddRange(lstNames.ToArray())
            SelectedIndex = Items.IndexOf(strSelected)
            EndUpdate()
            blnSetting = False
            MyBase.Refresh()
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If Not blnSetting Then MyBase.OnSelectedIndexChanged(e)
        End Sub
    End Class

End Namespace
