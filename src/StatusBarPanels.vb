''' <summary>
''' A plain text panel of Form1's status bar.
''' </summary>
Public Class TextPanel
    Inherits StatusBarPanel
End Class

''' <summary>
''' A status bar panel showing the current date or time in Format ("d", "T"), kept current.
''' </summary>
Public Class DateTimePanel
    Inherits StatusBarPanel

    Private WithEvents tmrClock As New Timer With {.Interval = 1000, .Enabled = True}
    Private strFormat As String = "T"

    Public Property Format() As String
        Get
            Return strFormat
        End Get
        Set(ByVal Value As String)
            strFormat = Value
            tmrClock_Tick(Me, EventArgs.Empty)
        End Set
    End Property

    Private Sub tmrClock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrClock.Tick
        Me.Text = Now.ToString(strFormat)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then tmrClock.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
