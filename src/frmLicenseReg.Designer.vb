Partial Class frmLicenseReg
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以降のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLicenseReg))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbTrayal = New System.Windows.Forms.RadioButton
        Me.txtSerial = New System.Windows.Forms.TextBox
        Me.lblSerial = New System.Windows.Forms.Label
        Me.rbLicense = New System.Windows.Forms.RadioButton
        Me.lblTrayalEnd = New System.Windows.Forms.Label
        Me.cmdRegSet = New System.Windows.Forms.Button
        Me.cmdCansel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbTrayal)
        Me.GroupBox1.Controls.Add(Me.txtSerial)
        Me.GroupBox1.Controls.Add(Me.lblSerial)
        Me.GroupBox1.Controls.Add(Me.rbLicense)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 120)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ライセンス認証"
        '
        'rbTrayal
        '
        Me.rbTrayal.Location = New System.Drawing.Point(16, 88)
        Me.rbTrayal.Name = "rbTrayal"
        Me.rbTrayal.Size = New System.Drawing.Size(288, 16)
        Me.rbTrayal.TabIndex = 3
        Me.rbTrayal.Text = "試用版として利用する（１ヶ月間ご利用できます）"
        '
        'txtSerial
        '
        Me.txtSerial.Location = New System.Drawing.Point(120, 56)
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.Size = New System.Drawing.Size(216, 19)
        Me.txtSerial.TabIndex = 2
        Me.txtSerial.Text = ""
        '
        'lblSerial
        '
        Me.lblSerial.AutoSize = True
        Me.lblSerial.Location = New System.Drawing.Point(32, 56)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(71, 15)
        Me.lblSerial.TabIndex = 1
        Me.lblSerial.Text = "ライセンスキー"
        '
        'rbLicense
        '
        Me.rbLicense.Location = New System.Drawing.Point(16, 24)
        Me.rbLicense.Name = "rbLicense"
        Me.rbLicense.Size = New System.Drawing.Size(296, 24)
        Me.rbLicense.TabIndex = 0
        Me.rbLicense.Text = "ライセンスキーを取得したので登録する"
        '
        'lblTrayalEnd
        '
        Me.lblTrayalEnd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrayalEnd.Location = New System.Drawing.Point(16, 144)
        Me.lblTrayalEnd.Name = "lblTrayalEnd"
        Me.lblTrayalEnd.Size = New System.Drawing.Size(360, 56)
        Me.lblTrayalEnd.TabIndex = 1
        '
        'cmdRegSet
        '
        Me.cmdRegSet.Location = New System.Drawing.Point(216, 216)
        Me.cmdRegSet.Name = "cmdRegSet"
        Me.cmdRegSet.Size = New System.Drawing.Size(64, 24)
        Me.cmdRegSet.TabIndex = 2
        Me.cmdRegSet.Text = "登録"
        '
        'cmdCansel
        '
        Me.cmdCansel.Location = New System.Drawing.Point(304, 216)
        Me.cmdCansel.Name = "cmdCansel"
        Me.cmdCansel.Size = New System.Drawing.Size(64, 24)
        Me.cmdCansel.TabIndex = 3
        Me.cmdCansel.Text = "ｷｬﾝｾﾙ"
        '
        'frmLicenseReg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(384, 254)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCansel)
        Me.Controls.Add(Me.cmdRegSet)
        Me.Controls.Add(Me.lblTrayalEnd)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicenseReg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ライセンス認証"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbLicense As System.Windows.Forms.RadioButton
    Friend WithEvents rbTrayal As System.Windows.Forms.RadioButton
    Friend WithEvents lblTrayalEnd As System.Windows.Forms.Label
    Friend WithEvents cmdRegSet As System.Windows.Forms.Button
    Friend WithEvents cmdCansel As System.Windows.Forms.Button
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents lblSerial As System.Windows.Forms.Label
End Class
