Imports Champollion
Imports Microsoft.Win32
Imports WebServices.clsCryptoGraphy

' The licence state as the licence request (frmIncidentReport.btnRequestByMail) and the save gates use it. The stored
' stamp and key (user1, user2) are put back afterwards; the time stamp traces go to registry keys of the test's own.
Public Class LicenceTests
    Implements IDisposable

    Const Root As String = "HKEY_CURRENT_USER\Software\Champollion"
    ReadOnly traceKey As String = "test-" & Guid.NewGuid().ToString("N")
    ReadOnly saved As Object() = {Registry.GetValue(Root, "user1", Nothing), Registry.GetValue(Root, "user2", Nothing)}
    ReadOnly savedUrl As String = Global.Champollion.My.MySettings.Default.LicenceServerUrl

    Public Sub New()
        With Global.Champollion.My.MySettings.Default
            .HiddenKey1 = Root & "\" & traceKey & "\1"
            .HiddenKey2 = Root & "\" & traceKey & "\2"
            .HiddenKey3 = Root & "\" & traceKey & "\3"
            .HiddenKey4 = Root & "\" & traceKey & "\4"
        End With
        ObfuscateString()
        Registry.SetValue(Root, "user1", "")
        Registry.SetValue(Root, "user2", "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Using programKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Champollion", True)
            For idx As Integer = 0 To 1
                If IsNothing(saved(idx)) Then programKey.DeleteValue("user" & (idx + 1), False) Else programKey.SetValue("user" & (idx + 1), saved(idx))
            Next
            programKey.DeleteSubKeyTree(traceKey, False)
        End Using
        Global.Champollion.My.MySettings.Default.LicenceServerUrl = savedUrl
        appIsLocked = False
    End Sub

    ' A licence request as btnRequestByMail makes it: the stamp (surname 100, civility, mail 100, time stamp, "W",
    ' name 100, version) stored as user1, then the oldest time stamp written back.
    Private Shared Function Request(requestTime As Date) As String
        Dim userinfo As String = StringRefill("Champ", 100) & "F" & StringRefill("jeanne@example.org", 100) &
            Format(requestTime, "yyyyMMddHHmmss") & Format(requestTime.Millisecond, "0000") & "W" & StringRefill("Jeanne", 100) & "1.0.0.0"
        Dim cryptedStamp As String = ToBase32String(EncryptStringToBytes(userinfo, hexkey3, hexkey4), True)
        Registry.SetValue(Root, "user1", cryptedStamp)
        timeStampWrite_V2015(GetOldestTimeStamp())
        Return cryptedStamp
    End Function

    <UIFact>
    Public Sub AFreshMachineIsInTrialUntilItsOldestTimeStampIsTooOld()
        Assert.Null(LicenceCheck_V2015())
        Assert.False(appIsLocked)

        Dim trial As LicenceInfo_V2015 = LicenceRead_V2015(Request(Date.Now))
        Assert.Equal({"1", CStr(LICENCE_TRIAL_DAYS), "Jeanne", "Champ", "jeanne@example.org", "1"},
                     {CStr(trial.status), CStr(trial.remainingDays), trial.name, trial.surname, trial.mail, CStr(trial.civility)})
        Assert.Equal("Jeanne Champ", GetUserLabel(trial.cryptedUserInfo))
        LicenceCheck_V2015()
        Assert.False(appIsLocked)

        ' The trial began that many days ago: a new request does not start it again, and the application locks.
        timeStampWrite_V2015(Format(Date.Now.AddDays(-LICENCE_TRIAL_DAYS), "yyyyMMddHHmmss") & "0000")
        Assert.Equal(0, LicenceRead_V2015(Request(Date.Now)).remainingDays)
        Assert.Equal(1, LicenceCheck_V2015().status)
        Assert.True(appIsLocked)

        ' Without a stamp the trial's time stamp still counts.
        Registry.SetValue(Root, "user1", "")
        appIsLocked = False
        Assert.Null(LicenceCheck_V2015())
        Assert.True(appIsLocked)
    End Sub

    <UIFact>
    Public Sub AKeyTypedByTheUserIsRefusedByTheLicenceServer()
        Using server As New StandIn("licence_server.py")
            Global.Champollion.My.MySettings.Default.LicenceServerUrl = "http://127.0.0.1:" & server.Port & "/licence"
            Dim cryptedStamp As String = Request(Date.Now)
            Dim typedKey As String = "ABCDEFGHJKLMNPQRSTUVWX123"

            Assert.Equal(1, LicenceStatusCheck_V2015(cryptedStamp, typedKey))
            Registry.SetValue(Root, "user2", typedKey)
            Assert.Equal(1, LicenceCheck_V2015().status)
            Assert.Equal("", TryWebRegister())
        End Using
    End Sub
End Class
