Option Strict On
Option Explicit On 

Imports System.ComponentModel
Imports System.IO

Public Class Form3
    Inherits System.Windows.Forms.Form

    Public WriteOnly Property SetTitle() As String
        Set(ByVal Value As String)
            Me.Text = Value

        End Set
    End Property

    Public WriteOnly Property DoPlay_Source() As String
        Set(ByVal Value As String)
            AxWindowsMediaPlayer1.URL = Value
        End Set
    End Property

    Private Sub Form3_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing

        Dim sourceFileName As String

        ' The URL is cleared and the player disposed before File.Delete so the player no longer
        ' holds the file.
        Try
            sourceFileName = AxWindowsMediaPlayer1.URL
            AxWindowsMediaPlayer1.URL = ""
            AxWindowsMediaPlayer1.Dispose()
            File.Delete(sourceFileName)

        Catch ex As Exception
            ' If a step before Dispose throws, the URL is put back and the window stays open. Once
            ' the player is disposed the window closes, and the copy is left for the next start.
            If Not AxWindowsMediaPlayer1.IsDisposed Then
                AxWindowsMediaPlayer1.URL = sourceFileName
                e.Cancel = True
            End If

        End Try
    End Sub
End Class
