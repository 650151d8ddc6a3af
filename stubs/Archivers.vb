' Stand-ins for the archiver DLLs UNLHA32.DLL, UNZIP32.DLL and ZIP32.DLL, which are Windows DLLs
' not to be had on this machine. The same function names and argument forms; LZH is handed on to
' Debian's lhasa, ZIP to System.IO.Compression. Paths may use "\" as the program writes them.
Imports System.Diagnostics
Imports System.IO.Compression
Imports System.Text.RegularExpressions

''' <summary>
''' One archive entry as FindFirst and FindNext hand it over.
''' </summary>
Public Structure tagINDIVIDUALINFO
    Public szFileName As String
    Public dwOriginalSize As Integer
End Structure

''' <summary>
''' The archives opened by OpenArchive, by handle, with the place FindNext has reached.
''' </summary>
Friend Module ArchiveHandles
    Private Class Search
        Public Entries As List(Of tagINDIVIDUALINFO)
        Public Pattern As String
        Public Position As Integer
    End Class

    Private dicOpen As New Dictionary(Of Integer, Search)
    Private intLastHandle As Integer

    Function OpenHandle(ByVal lstEntries As List(Of tagINDIVIDUALINFO)) As Integer
        If lstEntries Is Nothing Then Return 0
        intLastHandle += 1
        dicOpen(intLastHandle) = New Search With {.Entries = lstEntries}
        Return intLastHandle
    End Function

    Function FindFirst(ByVal hArc As Integer, ByVal szWildName As String, ByRef lpSubInfo As tagINDIVIDUALINFO) As Integer
        dicOpen(hArc).Pattern = szWildName.ToLower
        dicOpen(hArc).Position = 0
        Return FindNext(hArc, lpSubInfo)
    End Function

    ''' <summary>
    ''' 0 with the next entry that matches the pattern, -1 past the last.
    ''' </summary>
    Function FindNext(ByVal hArc As Integer, ByRef lpSubInfo As tagINDIVIDUALINFO) As Integer
        Dim objSearch As Search = dicOpen(hArc)
        Do While objSearch.Position < objSearch.Entries.Count
            Dim typEntry As tagINDIVIDUALINFO = objSearch.Entries(objSearch.Position)
            objSearch.Position += 1
            If typEntry.szFileName.ToLower Like objSearch.Pattern Then
                lpSubInfo = typEntry
                Return 0
            End If
        Loop
        Return -1
    End Function

    Function CloseHandle(ByVal hArc As Integer) As Integer
        Return If(dicOpen.Remove(hArc), 0, -1)
    End Function

    Function UnixPath(ByVal strPath As String) As String
        Return strPath.Replace("\"c, "/"c)
    End Function

    ''' <summary>
    ''' The words of a command line as the DLLs read it: split at spaces, a double-quoted word
    ''' kept whole and without its quotes.
    ''' </summary>
    Function SplitCommand(ByVal szCmdLine As String) As String()
        Return Regex.Matches(szCmdLine, """([^""]*)""|\S+").Cast(Of Match).Select(Function(m) If(m.Groups(1).Success, m.Groups(1).Value, m.Value)).ToArray()
    End Function

    Function CountOf(ByVal lstEntries As List(Of tagINDIVIDUALINFO)) As Integer
        Return If(lstEntries Is Nothing, 0, lstEntries.Count)
    End Function
End Module

''' <summary>
''' UNLHA32.DLL: LZH through the lhasa command.
''' </summary>
Public Module Unlha32
    Private Const LHA_COMMAND As String = "lhasa"
    ' A row of "lhasa l": permissions and owner (22 columns), size, ratio, date (3 words), name.
    Private ReadOnly rxEntry As New Regex("^.{22}\s*(\d+)\s+\S+\s+\S+\s+\S+\s+\S+ (.+)$")

    ''' <summary>
    ''' Runs lhasa and returns its exit code, its output in strOutput; throws Win32Exception when
    ''' lhasa can't be started.
    ''' </summary>
    Private Function RunLha(ByVal strArgs As String, ByRef strOutput As String) As Integer
        Dim psi As New ProcessStartInfo(LHA_COMMAND, strArgs)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Using prc As Process = Process.Start(psi)
            strOutput = prc.StandardOutput.ReadToEnd()
            prc.StandardError.ReadToEnd()
            prc.WaitForExit()
            Return prc.ExitCode
        End Using
    End Function

    ''' <summary>
    ''' The entries of an archive, Nothing when lhasa can't read it or it holds none.
    ''' </summary>
    Private Function ReadEntries(ByVal szFileName As String) As List(Of tagINDIVIDUALINFO)
        Dim strOutput As String = ""
        If RunLha("l """ & UnixPath(szFileName) & """", strOutput) <> 0 Then Return Nothing
        Dim lstEntries As New List(Of tagINDIVIDUALINFO)
        Dim intRules As Integer
        For Each strLine As String In strOutput.Split(ControlChars.Lf)
            If strLine.StartsWith("----------") Then
                intRules += 1
            ElseIf intRules = 1 Then
                Dim m As Match = rxEntry.Match(strLine)
                If m.Success Then
                    lstEntries.Add(New tagINDIVIDUALINFO With {.szFileName = m.Groups(2).Value, .dwOriginalSize = CInt(m.Groups(1).Value)})
                End If
            End If
        Next
        If lstEntries.Count = 0 Then Return Nothing
        Return lstEntries
    End Function

    Public Function UnlhaGetVersion() As Integer
        Try
            RunLha("", "")
            Return 1
        Catch ex As ComponentModel.Win32Exception
            Return 0
        End Try
    End Function

    Public Function UnlhaGetRunning() As Integer
        Return 0
    End Function

    Public Function UnlhaCheckArchive(ByVal szFileName As String, ByVal iMode As Integer) As Integer
        Return If(ReadEntries(szFileName) Is Nothing, 0, 1)
    End Function

    Public Function UnlhaGetFileCount(ByVal szArcFile As String) As Integer
        Return CountOf(ReadEntries(szArcFile))
    End Function

    Public Function UnlhaOpenArchive(ByVal hwnd As Integer, ByVal szFileName As String, ByVal dwMode As Integer) As Integer
        Return OpenHandle(ReadEntries(szFileName))
    End Function

    Public Function UnlhaFindFirst(ByVal hArc As Integer, ByVal szWildName As String, ByRef lpSubInfo As tagINDIVIDUALINFO) As Integer
        Return FindFirst(hArc, szWildName, lpSubInfo)
    End Function

    Public Function UnlhaFindNext(ByVal hArc As Integer, ByRef lpSubInfo As tagINDIVIDUALINFO) As Integer
        Return FindNext(hArc, lpSubInfo)
    End Function

    Public Function UnlhaCloseArchive(ByVal hArc As Integer) As Integer
        Return CloseHandle(hArc)
    End Function

    ''' <summary>
    ''' "e archive -a1 -c -p dir\ entry", each word quoted where it holds a space: extracts the
    ''' entry into dir, overwriting; 0 on success.
    ''' </summary>
    Public Function Unlha(ByVal hwnd As Integer, ByVal szCmdLine As String, ByVal szOutput As String, ByVal dwSize As Integer) As Integer
        Dim strWords() As String = SplitCommand(szCmdLine)
        If strWords.Length <> 7 OrElse strWords(0) <> "e" OrElse Not strWords(5).EndsWith("\") Then Return -1
        Return RunLha("efiw=""" & UnixPath(strWords(5)) & """ """ & UnixPath(strWords(1)) & """ """ & strWords(6) & """", "")
    End Function
End Module

''' <summary>
''' UNZIP32.DLL: ZIP through System.IO.Compression.
''' </summary>
Public Module UnZip32
    ''' <summary>
    ''' The entries of an archive, Nothing when it is no readable ZIP.
    ''' </summary>
    Private Function ReadEntries(ByVal szFileName As String) As List(Of tagINDIVIDUALINFO)
        Try
            Using zip As New ZipArchive(File.OpenRead(szFileName))
                Dim lstEntries As New List(Of tagINDIVIDUALINFO)
                For Each entry As ZipArchiveEntry In zip.Entries
                    lstEntries.Add(New tagINDIVIDUALINFO With {.szFileName = entry.FullName, .dwOriginalSize = CInt(entry.Length)})
                Next
                Return lstEntries
            End Using
        Catch ex As InvalidDataException
            Return Nothing
        End Try
    End Function

    Public Function UnZipGetVersion() As Integer
        Return 1
    End Function

    Public Function UnZipGetRunning() As Integer
        Return 0
    End Function

    Public Function UnZipCheckArchive(ByVal szFileName As String, ByVal iMode As Integer) As Integer
        Return If(ReadEntries(szFileName) Is Nothing, 0, 1)
    End Function

    Public Function UnZipGetFileCount(ByVal szArcFile As String) As Integer
        Return CountOf(ReadEntries(szArcFile))
    End Function

    Public Function UnZipOpenArchive(ByVal hwnd As Integer, ByVal szFileName As String, ByVal dwMode As Integer) As Integer
        Return OpenHandle(ReadEntries(szFileName))
    End Function

    Public Function UnZipFindFirst(ByVal hArc As Integer, ByVal szWildName As String, ByRef lpSubInfo As tagINDIVIDUALINFO) As Integer
        Return FindFirst(hArc, szWildName, lpSubInfo)
    End Function

    Public Function UnZipFindNext(ByVal hArc As Integer, ByRef lpSubInfo As tagINDIVIDUALINFO) As Integer
        Return FindNext(hArc, lpSubInfo)
    End Function

    Public Function UnZipCloseArchive(ByVal hArc As Integer) As Integer
        Return CloseHandle(hArc)
    End Function

    ''' <summary>
    ''' "-xv archive dir\ entry", each word quoted where it holds a space: extracts the entry into
    ''' dir, overwriting; 0 on success.
    ''' </summary>
    Public Function UnZip(ByVal hwnd As Integer, ByVal szCmdLine As String, ByVal szOutput As String, ByVal dwSize As Integer) As Integer
        Dim strWords() As String = SplitCommand(szCmdLine)
        If strWords.Length <> 4 OrElse strWords(0) <> "-xv" OrElse Not strWords(2).EndsWith("\") Then Return -1
        Using zip As New ZipArchive(File.OpenRead(strWords(1)))
            Dim entry As ZipArchiveEntry = zip.GetEntry(strWords(3))
            If entry Is Nothing Then Return 1
            Using src As Stream = entry.Open(), dst As Stream = File.Create(strWords(2) & strWords(3))
                src.CopyTo(dst)
            End Using
        End Using
        Return 0
    End Function
End Module

''' <summary>
''' ZIP32.DLL: only its version is asked for.
''' </summary>
Public Module LibZip
    Public Function ZipGetVersion() As Integer
        Return 1
    End Function
End Module
