''' <summary>
''' Shown while Form1_Load looks for the archivers and players: the program's name.
''' </summary>
Public Class frmSplash
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        Dim lblName As New Label
        lblName.Dock = DockStyle.Fill
        lblName.TextAlign = ContentAlignment.MiddleCenter
        lblName.Font = New Font(lblName.Font.FontFamily, 16)
        lblName.Text = Application.ProductName
        Me.Controls.Add(lblName)
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(320, 120)
    End Sub

    ''' <summary>
    ''' Paints the splash at once. Under X11 a window shown is mapped only when its events are
    ''' handled, so they are handled first.
    ''' </summary>
    Public Overrides Sub Refresh()
        Application.DoEvents()
        MyBase.Refresh()
    End Sub

End Class
