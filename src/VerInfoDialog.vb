''' <summary>
''' ﾍﾙﾌﾟ > ﾊﾞｰｼﾞｮﾝ情報: the program's name and version.
''' </summary>
Public Class VerInfoDialog
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        Dim lblVersion As New Label
        Dim btnOK As New Button
        lblVersion.SetBounds(16, 16, 256, 40)
        ' Name and version come from the assembly's attributes; vbCrLf puts the version on a
        ' second line, which the label's 40-pixel height has room for.
        lblVersion.Text = Application.ProductName & vbCrLf & "Version " & Application.ProductVersion
        btnOK.SetBounds(104, 64, 80, 24)
        btnOK.Text = "OK"
        ' The DialogResult alone closes the dialog, and AcceptButton lets Enter do the same.
        btnOK.DialogResult = DialogResult.OK
        Me.Controls.Add(lblVersion)
        Me.Controls.Add(btnOK)
        Me.AcceptButton = btnOK
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(288, 100)
        Me.Text = "バージョン情報"
    End Sub

End Class
