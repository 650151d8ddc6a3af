''' <summary>
''' The shareware licence: the trial's end, or the registration, stored per user; frmLicenseReg
''' asks for it.
''' </summary>
Module mdlLicense

    ''' <summary>
    ''' 1 on a first run, 2 while the trial runs, 9 when it is over, -1 once registered.
    ''' </summary>
    Public flgLicenseReg As Integer
    ''' <summary>
    ''' Set while frmLicenseReg is open; it stays set unless registration or the trial is chosen.
    ''' </summary>
    Public intCan As Integer
    ''' <summary>
    ''' The key issued for the owner's user number. None is held here, so no key equals it.
    ''' </summary>
    Public Const LICENSEKEY As String = ""

    Private Const APP_NAME As String = "SONOMAMA"
    ' What CheckSerial gives for a registered key and PutLicense stores.
    Private Const LICENSE_REGISTERED As Integer = 4

    ''' <summary>
    ''' The date intMonths months after lngData (yyyyMMdd; 0 for today), as yyyyMMdd.
    ''' </summary>
    Public Function DateXCalc(ByVal intMonths As Integer, ByVal lngData As Integer) As Integer
        Dim dtBase As Date = Today
        If lngData <> 0 Then dtBase = Date.ParseExact(CStr(lngData), "yyyyMMdd", Nothing)
        Return CInt(dtBase.AddMonths(intMonths).ToString("yyyyMMdd"))
    End Function

    ''' <summary>
    ''' Stores the trial's end or the registration code; -1 when stored.
    ''' </summary>
    Public Function PutLicense(ByVal lngData As Integer) As Integer
        SaveSetting(APP_NAME, "License", "Data", CStr(lngData))
        Return -1
    End Function

    ''' <summary>
    ''' Sets flgLicenseReg from what is stored and, unless registered, asks with frmLicenseReg.
    ''' 0 when the dialog was cancelled or the trial is over with no key registered.
    ''' </summary>
    Public Function Check_License() As Integer
        Dim lngData As Integer = CInt(GetSetting(APP_NAME, "License", "Data", "0"))

        If lngData = LICENSE_REGISTERED Then
            flgLicenseReg = -1
            Return flgLicenseReg
        ElseIf lngData = 0 Then
            flgLicenseReg = 1
        ElseIf lngData >= DateXCalc(0, 0) Then
            flgLicenseReg = 2
        Else
            flgLicenseReg = 9
        End If

        intCan = 1
        Dim frm As New frmLicenseReg
        frm.ShowDialog()
        frm.Dispose()
        If intCan <> 0 Then Return 0
        Return flgLicenseReg
    End Function

End Module
