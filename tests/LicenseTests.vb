''' <summary>
''' The licence check that every start passes through.
''' </summary>
Public Class LicenseTests
    Implements IDisposable

    ''' <summary>
    ''' Every refused key is expected to produce exactly this message text.
    ''' </summary>
    Private Const BAD_KEY As String = "ライセンスキーが不正です"

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' Opens the licence check on the stored state; act answers its dialog.
    ''' </summary>
    Private Function CheckWith(ByVal strStored As String, ByVal act As Action(Of frmLicenseReg)) As Integer
        ' The tests store "0" for a first run and a yyyyMMdd end date for a trial that has been
        ' started.
        SaveSetting("SONOMAMA", "License", "Data", strStored)
        ' The dialog handler is armed before Check_License, which shows the dialog modally and
        ' only returns after act has closed it.
        OnOpen("frmLicenseReg", Sub(frm) act(CType(frm, frmLicenseReg)))
        ' As the asserts read it, zero means the program ends and any other value means it goes
        ' on.
        Return Check_License()
    End Function

    ''' <summary>
    ''' Types each key and presses 登録; the texts of the messages shown go into the list.
    ''' </summary>
    Private Sub TryKeys(ByVal frm As frmLicenseReg, ByVal lstTexts As List(Of String), ByVal ParamArray strKeys() As String)
        For Each strKey As String In strKeys
            ' An answer is armed for each key before its click, since each refusal opens its own
            ' modal box. The texts land in lstTexts in key order.
            AnswerMessage(DialogResult.OK, lstTexts)
            frm.txtSerial.Text = strKey
            frm.cmdRegSet.PerformClick()
            ' DoEvents lets the message loop finish with the answered box before the next key is
            ' typed.
            Application.DoEvents()
        Next
    End Sub

    <Fact>
    Public Sub FirstRunTrialStoresItsEndAMonthAhead()
        Dim strTrial As String = ""
        ' The radio button's text is read inside the handler, while the dialog is still open.
        Dim intRet As Integer = CheckWith("0", Sub(frm)
                                                  strTrial = frm.rbTrayal.Text
                                                  ChooseTrial(frm)
                                              End Sub)

        Assert.NotEqual(0, intRet)
        Assert.Equal("試用版として利用する（１ヶ月間ご利用できます）", strTrial)
        ' A first-run trial stores today plus one calendar month. AddMonths clamps to the month's
        ' last day when the day does not exist.
        Assert.Equal(Today.AddMonths(1).ToString("yyyyMMdd"), GetSetting("SONOMAMA", "License", "Data"))
    End Sub

    <Fact>
    Public Sub RunningTrialShowsTheNoticeAndGoesOn()
        ' An end date of today still counts as a running trial. The ended case below uses
        ' yesterday, so the end day itself is allowed.
        Dim strEnd As String = Today.ToString("yyyyMMdd")
        Dim strTrial As String = "", strNotice As String = ""
        Dim intRet As Integer = CheckWith(strEnd, Sub(frm)
                                                      strTrial = frm.rbTrayal.Text
                                                      strNotice = frm.lblTrayalEnd.Text
                                                      ChooseTrial(frm)
                                                  End Sub)

        Assert.NotEqual(0, intRet)
        Assert.Equal("継続して試用版として利用する", strTrial)
        Assert.StartsWith("本ソフトウェアはシェアウェアです。", strNotice)
        ' Going on with the trial leaves the stored end date exactly as it was.
        Assert.Equal(strEnd, GetSetting("SONOMAMA", "License", "Data"))
    End Sub

    <Fact>
    Public Sub WrongKeysAreRefusedAndCancelEndsTheProgram()
        Dim lstTexts As New List(Of String)
        Dim blnStillOpen As Boolean
        Dim intRet As Integer = CheckWith("0", Sub(frm)
                                                   ' Each of these keys is expected to be refused: the
                                                   ' empty key, one too short, one with x in place of
                                                   ' the hyphen, and two of full shape. After all five
                                                   ' the dialog is still open.
                                                   TryKeys(frm, lstTexts, "", "123456-78901", "123456x789014", "123456-789013", "123456-789014")
                                                   blnStillOpen = frm.Visible
                                                   frm.cmdCansel.PerformClick()
                                               End Sub)

        ' Cancel makes Check_License return 0, and the stored state stays "0".
        Assert.Equal(0, intRet)
        Assert.True(blnStillOpen)
        Assert.Equal(Enumerable.Repeat(BAD_KEY, 5), lstTexts)
        Assert.Equal("0", GetSetting("SONOMAMA", "License", "Data"))
    End Sub

    <Fact>
    Public Sub EndedTrialShowsOnlyTheNoticeAndRefusesEveryKey()
        Dim lstTexts As New List(Of String)
        Dim blnChoices As Boolean, strNotice As String = ""
        Dim intRet As Integer = CheckWith(Today.AddDays(-1).ToString("yyyyMMdd"), Sub(frm)
                                                                                    ' Or evaluates both sides, so either choice being
                                                                                    ' visible fails the test.
                                                                                    blnChoices = frm.rbLicense.Visible Or frm.rbTrayal.Visible
                                                                                    strNotice = frm.lblTrayalEnd.Text
                                                                                    ' Once the trial has ended, even the empty key gets
                                                                                    ' the same refusal as any other.
                                                                                    TryKeys(frm, lstTexts, "", "123456-789014")
                                                                                    frm.cmdCansel.PerformClick()
                                                                                End Sub)

        Assert.Equal(0, intRet)
        Assert.False(blnChoices)
        Assert.StartsWith("試用期間が終了しました。", strNotice)
        Assert.Equal(Enumerable.Repeat(BAD_KEY, 2), lstTexts)
    End Sub
End Class
