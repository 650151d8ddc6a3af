' Stand-in for shell32.dll's SHGetFileInfo, a Windows DLL not to be had on this machine: only the
' icon of a file, through System.Drawing.
Public Structure SHFILEINFO
    Public hIcon As IntPtr
End Structure

Public Module Shell32
    Public Const SHGFI_ICON As Integer = &H100
    Public Const SHGFI_LARGEICON As Integer = &H0
    Public Const SHGFI_SMALLICON As Integer = &H1

    ''' <summary>
    ''' Fills hIcon with the file's associated icon, 32 pixels or with SHGFI_SMALLICON 16;
    ''' IntPtr.Zero where the file is missing.
    ''' </summary>
    Public Function SHGetFileInfo(ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
        If Not File.Exists(pszPath) Then Return IntPtr.Zero
        Dim intSize As Integer = If((uFlags And SHGFI_SMALLICON) <> 0, 16, 32)
        Using ico As Icon = Icon.ExtractAssociatedIcon(pszPath), bmp As New Bitmap(ico.ToBitmap(), intSize, intSize)
            psfi.hIcon = bmp.GetHicon()
        End Using
        Return New IntPtr(1)
    End Function
End Module
