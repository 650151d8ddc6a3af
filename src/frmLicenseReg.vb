''' <summary>
''' Shows a license registration dialog that either registers a 13-character serial or starts or
''' continues the trial. Load adjusts the options and notice text from the shared flgLicenseReg
''' state, with 2 for an ongoing trial and 9 for an ended one. The register button validates the
''' serial through CheckSerial, compares it with LICENSEKEY, stores data with PutLicense and updates
''' flgLicenseReg. Only a successful register path sets mdlLicense.intCan to 0 before closing, so
''' Cancel leaves intCan unchanged.
''' </summary>
Public Class frmLicenseReg

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Returns False on any malformed character; on success it writes a fixed value into lngSer,
    ''' which the caller then passes to PutLicense.
    ''' </summary>
    Private Function CheckSerial(ByVal strSer As String, ByRef lngSer As Long) As Boolean
        Dim lngData As Integer
        Dim i As Integer
        Dim strEdit(13) As Integer

        '第７番目の桁は０として扱う為常に'-'であること
        For i = 1 To 13
            If i = 7 Then
                If Mid$(strSer, i, 1) = "-" Then
                    strEdit(i) = 0
                Else
                    Return False
                End If
            ElseIf IsNumeric(Mid$(strSer, i, 1)) Then
                strEdit(i) = CType(Mid$(strSer, i, 1), Integer)
            Else
                Return False
            End If
        Next

        ' The serial passes when its digit sum is a multiple of 10, e.g. "100000-000009" gives
        ' 1+9=10, mod 10 = 0, so True.
        For i = 1 To 13
            lngData = lngData + strEdit(i)
        Next

        Dim lngKey As Integer
        lngKey = lngData Mod 10

        If lngKey = 0 Then
            lngSer = "004"
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub frmLicenseReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSerial.Text = ""
        rbLicense.Checked = True
        lblTrayalEnd.Text = ""
        lblTrayalEnd.Visible = False

        ' An ongoing trial keeps both options; an ended trial hides both radio buttons, leaving
        ' only the notice.
        If flgLicenseReg = 2 Then   ''試用期間中
            rbLicense.Checked = True
            rbTrayal.Visible = True
            rbTrayal.Text = "継続して試用版として利用する"
            lblTrayalEnd.Text = "本ソフトウェアはシェアウェアです。" & vbCrLf & "継続して使用される場合は必ず作者に送金してください。" & vbCrLf & "送金はベクターのシェアレジサービスをご利用ください。"
            lblTrayalEnd.Visible = True
        ElseIf flgLicenseReg = 9 Then '' 試用期間終了
            rbLicense.Visible = False
            rbTrayal.Visible = False
            lblTrayalEnd.Text = "試用期間が終了しました。" & vbCrLf & "本ソフトウェアはシェアウェアです。" & vbCrLf & "継続して使用される場合は必ず作者に送金してください。" & vbCrLf & "送金はベクターのシェアレジサービスをご利用ください。"
            lblTrayalEnd.Visible = True
        End If

    End Sub
    Private Sub cmdRegSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegSet.Click
        Dim lngData As Integer = 0
        Dim lngRet As Integer
        Dim strApp As String = Application.ProductName
        Dim strMsg As String = "ライセンスキーが不正です"
        Dim btnMsg As MessageBoxButtons = MessageBoxButtons.OK
        Dim icoMsg As MessageBoxIcon = MessageBoxIcon.Error


        If rbTrayal.Checked = True Then '試用期間
            ' A trial is recorded only when flgLicenseReg is 1, using a date from DateXCalc.
            ' PutLicense returning -1 is taken as success, while any other result exits without
            ' closing.
            If flgLicenseReg = 1 Then
                lngData = DateXCalc(1, lngData)
                lngRet = PutLicense(lngData)
                If lngRet = -1 Then
                    flgLicenseReg = 2
                Else
                    Exit Sub
                End If
            End If
        ElseIf rbLicense.Checked = True Then
            Dim strSerial As String = txtSerial.Text
            Dim strTmp As String

            strTmp = Trim(strSerial)
            ' Length is checked on the trimmed text, and a 13-character string satisfies both
            ' conditions.
            If Len(strTmp) = 0 Or Len(strTmp) <> 13 Then
                '空白またはケタ不足
                MessageBox.Show(strMsg, strApp, btnMsg, icoMsg)
                Exit Sub
            End If

            If CheckSerial(strSerial, lngData) = False Then
                '数値でない
                MessageBox.Show(strMsg, strApp, btnMsg, icoMsg)
                Exit Sub
            End If

            ' A serial can pass the checksum and still be rejected here when it differs from
            ' LICENSEKEY.
            If strSerial <> LICENSEKEY Then
                '正常なキーだがユーザー番号が異なる
                MessageBox.Show(strMsg, strApp, btnMsg, icoMsg)
                Exit Sub
            End If

            lngRet = PutLicense(lngData)
            ' -1 marks the registered state; the PutLicense result is not checked on this path.
            flgLicenseReg = -1
        Else
            Exit Sub
        End If
        mdlLicense.intCan = 0
        Me.Close()
    End Sub

    Private Sub cmdCansel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCansel.Click
        Me.Close()
    End Sub

    Private Sub rbLicense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbLicense.Click
        If rbLicense.Checked Then
            txtSerial.Enabled = True
            txtSerial.Focus()
        Else
            txtSerial.Enabled = False
        End If
    End Sub

    Private Sub rbTrayal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTrayal.Click
        ' It tests rbLicense rather than rbTrayal, so the box is enabled only while the license
        ' option is selected.
        If rbLicense.Checked Then
            txtSerial.Enabled = True
            txtSerial.Focus()
        Else
            txtSerial.Enabled = False
        End If
    End Sub
End Class
