''' <summary>
''' ﾂｰﾙ > ｵﾌﾟｼｮﾝ: the Temp and Favorites folders of typInit. OK stores them, creating a folder
''' that does not exist; ｷｬﾝｾﾙ changes nothing.
''' </summary>
Public Class Form5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both boxes start from typInit's folders; only btnOK_Click reads them back, so what is typed
    ''' goes nowhere on ｷｬﾝｾﾙ.
    ''' </summary>
    Friend WithEvents txtTempDir As New TextBox
    Friend WithEvents txtFavoritesDir As New TextBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        MyBase.New()

        Dim lblTempDir As New Label
        Dim lblFavoritesDir As New Label
        lblTempDir.SetBounds(16, 20, 120, 16)
        lblTempDir.Text = "Tempフォルダ"
        txtTempDir.SetBounds(144, 16, 256, 19)
        txtTempDir.Text = typInit.strTempDir
        lblFavoritesDir.SetBounds(16, 52, 120, 16)
        lblFavoritesDir.Text = "お気に入りフォルダ"
        txtFavoritesDir.SetBounds(144, 48, 256, 19)
        txtFavoritesDir.Text = typInit.strFavoritesDir
        btnOK.SetBounds(248, 88, 72, 24)
        btnOK.Text = "OK"
        ' Clicking sets the dialog's result, so the form closes and ShowDialog returns OK without
        ' code of its own, after btnOK_Click has run.
        btnOK.DialogResult = DialogResult.OK
        btnCancel.SetBounds(328, 88, 72, 24)
        btnCancel.Text = "ｷｬﾝｾﾙ"
        btnCancel.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {lblTempDir, txtTempDir, lblFavoritesDir, txtFavoritesDir, btnOK, btnCancel})
        ' Enter acts as btnOK, creating and storing the folders, and Esc as btnCancel.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(416, 124)
        Me.Text = "オプション"
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' CreateDirectory leaves an existing folder alone and makes any missing parents; if either
        ' call throws, typInit keeps both old folders.
        Directory.CreateDirectory(txtTempDir.Text)
        Directory.CreateDirectory(txtFavoritesDir.Text)
        ' Only typInit changes here; PutRegInit writes it to the initialize file.
        typInit.strTempDir = txtTempDir.Text
        typInit.strFavoritesDir = txtFavoritesDir.Text
    End Sub

End Class
