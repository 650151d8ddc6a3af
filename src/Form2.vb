Option Strict On
Option Explicit On 

Imports System.ComponentModel
Imports System.IO


Public Class Form2
    Inherits System.Windows.Forms.Form

    Private strHandle As String

    Public WriteOnly Property SetTitle() As String
        Set(ByVal Value As String)
            Me.Text = Value

        End Set
    End Property

    Public WriteOnly Property DoPlay_Source() As String
        Set(ByVal Value As String)
            AxRealAudio1.Source = Value
            ' Setting this property also starts playback at once.
            AxRealAudio1.DoPlay()

        End Set
    End Property

    Private Sub Form2_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        Dim sourceFileName As String

        Try
            ' Drops the first seven characters of Source; the rest is used as the path to delete.
            sourceFileName = AxRealAudio1.Source.Remove(0, 7)

            ' The control gives up the file before it is deleted.
            AxRealAudio1.Source = ""
            AxRealAudio1.Dispose()

            File.Delete(sourceFileName)

        Catch ex As Exception
            ' On a failure before Dispose the source is put back and the window stays open. Once
            ' the control is disposed the window closes, and the copy is left for the next start.
            If Not AxRealAudio1.IsDisposed Then
                AxRealAudio1.Source = sourceFileName
                e.Cancel = True
            End If

        End Try
    End Sub

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.strHandle = Me.Handle.ToInt32().ToString()

        ' Both controls get the same console name, this form's handle as text, so they act on one
        ' playback.
        AxRealAudio1.SetConsole(strHandle)
        AxRealAudio2.SetConsole(strHandle)
        AxRealAudio1.SetEnableContextMenu(False)
        AxRealAudio2.SetEnableContextMenu(False)
    End Sub

End Class
