' Collects a new file name: the caller sets the current name, which fills the label and the
' editable box, then reads the edited text back. Closing is checked unless Button2 was clicked; an
' empty name or a forbidden character keeps the window open.
Option Strict On
Option Explicit On 

Imports System.ComponentModel
Public Class Form4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by Button_Click before the close runs; it stays Nothing when the window is closed
    ''' another way, so that close is validated.
    ''' </summary>
    Private btnClick As Button

#Region " プロパティ "

    Public WriteOnly Property SetFileName() As String
        Set(ByVal Value As String)
            Label3.Text = Value
            TextBox1.Text = Value
        End Set
    End Property

    Public ReadOnly Property GetNewFileName() As String
        Get
            GetNewFileName = TextBox1.Text
        End Get
    End Property

#End Region

#Region " イベント "

    Private Sub Form4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Selecting all lets typing replace the preset name at once.
        TextBox1.SelectAll()
    End Sub

    Private Sub Form4_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        ' Button2 skips the checks below, so its text is not validated.
        If btnClick Is Button2 Then
            Exit Sub
        End If
        If TextBox1.TextLength = 0 Then
            e.Cancel = True
        Else
            Dim ProhibitWord(8) As String
            Dim ProhibitWordItem As String
            Dim Index As Integer

            ProhibitWord(0) = "\"
            ProhibitWord(1) = "/"
            ProhibitWord(2) = ":"
            ProhibitWord(3) = "*"
            ProhibitWord(4) = "?"
            ProhibitWord(5) = Chr(34)
            ProhibitWord(6) = "<"
            ProhibitWord(7) = ">"
            ProhibitWord(8) = "|"


            ' The loop stops at the first match, so "a:b" shows one message and cancels.
            For Each ProhibitWordItem In ProhibitWord
                Index = TextBox1.Text.IndexOf(ProhibitWordItem)
                If Index >= 0 Then
                    MessageBox.Show("ファイル名に \ / * ? "" < > | は使えません。", "入力エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    e.Cancel = True
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub Button_Click(ByVal sender As Object, _
            ByVal e As EventArgs) _
            Handles Button1.Click, Button2.Click
        btnClick = CType(sender, Button)
    End Sub

#End Region

End Class
