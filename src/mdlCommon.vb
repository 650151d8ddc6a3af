''' <summary>
''' The program's settings: typInit holds what Form1_Load found and the folders and place last
''' shown, read from and saved to the initialize file beside the program; typFL holds the window's
''' layout, saved per user.
''' </summary>
Module mdlCommon

    Public Structure INITINFO
        Public bUNLHA As Boolean
        Public bUNZIP As Boolean
        Public bZIP As Boolean
        Public bRP As Boolean
        Public bWMV As Boolean
        Public strInstallDir As String
        Public strTempDir As String
        Public strFavoritesDir As String
        Public strDrivePos As String
        Public strDirPos As String
    End Structure

    Public Structure FORMLAYOUT
        Public posLoc As Point
        Public posSize As Size
        Public posDirPanel As Size
        Public posFilePanel As Size
    End Structure

    Public typInit As INITINFO
    Public typFL As FORMLAYOUT

    Private Const APP_NAME As String = "SONOMAMA"
    Private ReadOnly INIT_FILE As String = Application.StartupPath & "\SONOMAMA.ini"

#Region "GetReg/PutReg"
    ''' <summary>
    ''' Reads typFL; -1 when a layout was saved, 0 when none is.
    ''' </summary>
    Public Function GetReg() As Integer
        Dim strLayout As String = GetSetting(APP_NAME, "Layout", "Bounds", "")
        If strLayout.Length = 0 Then Return 0

        Dim intValue() As Integer = Array.ConvertAll(strLayout.Split(","c), AddressOf Integer.Parse)
        typFL.posLoc = New Point(intValue(0), intValue(1))
        typFL.posSize = New Size(intValue(2), intValue(3))
        typFL.posDirPanel = New Size(intValue(4), intValue(5))
        typFL.posFilePanel = New Size(intValue(6), intValue(7))
        Return -1
    End Function

    ''' <summary>
    ''' Saves typFL; -1 when saved.
    ''' </summary>
    Public Function PutReg() As Integer
        With typFL
            SaveSetting(APP_NAME, "Layout", "Bounds", String.Join(",", .posLoc.X, .posLoc.Y, .posSize.Width, .posSize.Height, _
                .posDirPanel.Width, .posDirPanel.Height, .posFilePanel.Width, .posFilePanel.Height))
        End With
        Return -1
    End Function
#End Region

#Region "GetRegInit/PutRegInit"
    ''' <summary>
    ''' Reads the folders and the drive and folder last shown from the initialize file; 0 when
    ''' there is none yet.
    ''' </summary>
    Public Function GetRegInit() As Integer
        If Not File.Exists(INIT_FILE) Then Return 0

        For Each strLine As String In File.ReadAllLines(INIT_FILE)
            Dim strValue As String = strLine.Substring(strLine.IndexOf("=") + 1)
            Select Case strLine.Substring(0, strLine.IndexOf("=") + 1)
                Case "InstallDir=" : typInit.strInstallDir = strValue
                Case "TempDir=" : typInit.strTempDir = strValue
                Case "FavoritesDir=" : typInit.strFavoritesDir = strValue
                Case "DrivePos=" : typInit.strDrivePos = strValue
                Case "DirPos=" : typInit.strDirPos = strValue
            End Select
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Saves what GetRegInit reads; -1 when saved.
    ''' </summary>
    Public Function PutRegInit() As Integer
        With typInit
            File.WriteAllLines(INIT_FILE, New String() { _
                "InstallDir=" & .strInstallDir, _
                "TempDir=" & .strTempDir, _
                "FavoritesDir=" & .strFavoritesDir, _
                "DrivePos=" & .strDrivePos, _
                "DirPos=" & .strDirPos})
        End With
        Return -1
    End Function
#End Region

End Module
