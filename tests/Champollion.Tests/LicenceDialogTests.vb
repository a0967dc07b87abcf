Imports Champollion
Imports Microsoft.Win32

''' <summary>
''' Answers the message boxes (Mono's MessageBoxForm) while it lives, and keeps what they said.
''' </summary>
Friend NotInheritable Class MessageBoxAnswer
    Implements IDisposable

    ''' <summary>
    ''' Message texts in the order the timer found the boxes, one entry per box answered; they stay
    ''' readable after Dispose.
    ''' </summary>
    Public ReadOnly Texts As New List(Of String)
    ''' <summary>
    ''' The 100 ms ticks arrive through the UI message loop. A modal message box runs its own loop,
    ''' so the timer can answer a box while the code that showed it is still waiting.
    ''' </summary>
    WithEvents answerTimer As New Timer With {.Interval = 100}

    Public Sub New()
        answerTimer.Start()
    End Sub

    Private Sub answerTimer_Tick(sender As Object, e As EventArgs) Handles answerTimer.Tick
        ' The list is copied first because setting DialogResult closes the box, which changes
        ' Application.OpenForms while the loop is still going through it.
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' A box is recognised only by its type name containing "MessageBox", and it is
            ' answered only once it is visible.
            If openForm.GetType.Name.Contains("MessageBox") AndAlso openForm.Visible Then
                ' The text is read from the private field msgbox_text by reflection, since the box
                ' offers no public property for it.
                Texts.Add(CStr(openForm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(openForm)))
                ' Setting DialogResult ends the modal box, and the code that showed it receives
                ' Yes, whatever buttons the box offered.
                openForm.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    ''' <summary>
    ''' Once the timer is disposed, any message box shown afterwards waits for a real answer.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        answerTimer.Dispose()
    End Sub
End Class

' The licence and support dialog as Help > licence opens it: on the licence tab, with the licence read. It is closed
' as the user closes it, which starts the main window's timer again (LicenceInitialize stops it).
Partial Public Class LicenceTests

    ''' <summary>
    ''' The order matters: a request stamp with the current time is stored first, then the licence
    ''' check is read into the shared mainLicence_V2015, and only then does LicenceDialog hand that
    ''' licence to the dialog.
    ''' </summary>
    Private Shared Function LicenceDialogOfARequest() As frmIncidentReport
        Request(Date.Now)
        mainLicence_V2015 = LicenceCheck_V2015()
        Return LicenceDialog()
    End Function

    ''' <summary>
    ''' The dialog is shown before the tab is chosen and the licence applied. mainLicence_V2015 may
    ''' be Nothing here, as the mail tests clear it first.
    ''' </summary>
    Private Shared Function LicenceDialog() As frmIncidentReport
        Dim report As New frmIncidentReport
        report.Show()
        report.SetTab(frmIncidentReport.tabList.tabLicence)
        report.LicenceInitialize(mainLicence_V2015)
        Return report
    End Function

    ' The licence server stand-in, which the licence read asks (and which refuses every key)
    Private Shared Function LicenceServer() As StandIn
        Dim server As New StandIn("licence_server.py")
        ' Licence reads go to the loopback address on the port this server reports;
        ' LicenceTests.Dispose puts back the URL saved earlier.
        Global.Champollion.My.MySettings.Default.LicenceServerUrl = "http://127.0.0.1:" & server.Port & "/licence"
        Return server
    End Function

    <UIFact>
    Public Sub APastedKeyFillsTheFiveBoxes()
        SetLanguages(languages.english)
        Using server As StandIn = LicenceServer(), report As frmIncidentReport = LicenceDialogOfARequest()
            report.btnLicenceInput.PerformClick()
            report.txtKey1.Focus()
            ' Pasting one string with dashes splits it across the five boxes. The expected values
            ' show the lowercase part raised to capitals and the O dropped from "WX12O3", which
            ' leaves five characters, "WX123".
            report.txtKey1.Paste("abcde-FGHJK-LMNPQ-RSTUV-WX12O3")
            Assert.Equal({"ABCDE", "FGHJK", "LMNPQ", "RSTUV", "WX123"}, {report.txtKey1.Text, report.txtKey2.Text, report.txtKey3.Text, report.txtKey4.Text, report.txtKey5.Text})
            ' The validate button appears only while all five boxes hold a full part.
            Assert.True(report.btnKeyValidate.Visible)

            ' A box that is not full hides the button again
            report.txtKey3.Text = "LMN"
            ' Three characters in one box is enough to hide the button again.
            Assert.False(report.btnKeyValidate.Visible)
            report.Close()
        End Using
        ' Clearing the shared licence keeps later tests from starting with this test's licence.
        mainLicence_V2015 = Nothing
    End Sub

    <UIFact>
    Public Sub ATypedKeyIsRefusedByTheLicenceCheckAndTheUserToldSo()
        SetLanguages(languages.english)
        ' MessageBoxAnswer is created before the dialog, so its timer is already running when the
        ' refusal box appears during the click.
        Using server As StandIn = LicenceServer(), answers As New MessageBoxAnswer
            Using report As frmIncidentReport = LicenceDialogOfARequest()
                report.btnLicenceInput.PerformClick()
                report.txtKey1.Focus()
                For Each keyPart As String In {"abcde", "FGHJK", "LMNPQ", "RSTUV", "WX123"}
                    For Each c As Char In keyPart
                        ' Characters are appended to whichever box has focus. A box that fills
                        ' passes focus on, so all 25 characters spread over the five boxes, and
                        ' after the last one focus rests on the validate button.
                        report.ActiveControl.Text &= c
                    Next
                Next
                Assert.Same(report.btnKeyValidate, report.ActiveControl)
                report.btnKeyValidate.PerformClick()

                ' Exactly one message box appears, and its text is apiMessages_1487.
                Assert.Equal({apiMessages_1487}, answers.Texts)
                ' The refused key is not stored: user2 stays the empty value the LicenceTests
                ' constructor wrote.
                Assert.Equal("", Registry.GetValue(Root, "user2", Nothing))
                Assert.Equal(apiMessages_1396, report.lblLicenceStatus.Text)
                report.Close()
            End Using
        End Using
        mainLicence_V2015 = Nothing
    End Sub

    ' The licence request warns that a new name voids the licence: the boxes filled from the licence are no new name.
    <UIFact>
    Public Sub OnlyANameOtherThanTheLicencesCountsAsModified()
        Using server As StandIn = LicenceServer(), report As frmIncidentReport = LicenceDialogOfARequest()
            Assert.False(fieldsAreModified)
            report.txtSurname.Text = "Champion"
            Assert.True(fieldsAreModified)
            report.txtSurname.Text = "Champ"
            ' The flag compares the box with the surname stored in the licence stamp, not with any
            ' earlier edit, so typing that surname back clears the flag.
            Assert.False(fieldsAreModified)
            report.Close()
        End Using
        mainLicence_V2015 = Nothing
    End Sub

    <UIFact>
    Public Sub TheCommentCounterCountsDownTheCharactersLeft()
        SetLanguages(languages.english)
        Using report As New frmIncidentReport
            report.txtComments.Text = "Bonjour"
            ' The counter allows 500 characters: "Bonjour" has 7, so 500 - 7 = 493 is shown before
            ' the suffix apiMessages_1474.
            Assert.Equal("493" & apiMessages_1474, report.lblRemainingCharacters.Text)
            report.txtComments.Text = New String("x"c, 499)
            ' With one character left, the label switches to a single text, apiMessages_1473, with
            ' no count in front.
            Assert.Equal(apiMessages_1473, report.lblRemainingCharacters.Text)
            report.txtComments.Text = New String("x"c, 500)
            ' At exactly 500 characters the label shows apiMessages_1472.
            Assert.Equal(apiMessages_1472, report.lblRemainingCharacters.Text)
        End Using
    End Sub

    <UIFact>
    Public Sub NextAndPreviousGoThroughTheFourTabs()
        Using report As frmIncidentReport = LicenceDialog()
            report.SetTab(frmIncidentReport.tabList.tabLanguage)
            report.btnNext.PerformClick()
            report.btnNext.PerformClick()
            report.btnNext.PerformClick()
            ' Three Next clicks from the language tab reach index 3, the last of the four tabs,
            ' where Next is disabled.
            Assert.Equal(3, report.tabMain.SelectedIndex)
            Assert.False(report.btnNext.Enabled)
            report.btnPrevious.PerformClick()
            Assert.Equal(2, report.tabMain.SelectedIndex)
            report.Close()
        End Using
    End Sub

    ' Help > licence shows the dialog modal; closing it (it hides) gives the main window back.
    <UIFact>
    Public Sub ClosingTheLicenceDialogGivesTheMainWindowBack()
        Dim main As frmMain = MainWindowTests.MainWindow()
        ' The default instance is used because it is the one the menu item shows.
        Dim report As frmIncidentReport = Global.Champollion.My.MyProject.Forms.frmIncidentReport
        Using dialogTimer As New Timer With {.Interval = 100}
            ' The menu shows the dialog modally, so PerformClick only returns after the dialog
            ' closes. This handler runs inside that modal loop and does nothing until the dialog
            ' is visible.
            AddHandler dialogTimer.Tick,
                Sub()
                    If Not report.Visible Then Exit Sub
                    ' The timer is stopped before Close, so a later tick cannot close the dialog a
                    ' second time.
                    dialogTimer.Stop()
                    report.Close()
                End Sub
            dialogTimer.Start()
            main.mnuShowLicenceInfo.PerformClick()
        End Using
        ' After the modal call returns, the dialog is hidden and the main window accepts input
        ' again.
        Assert.False(report.Visible)
        Assert.True(main.Enabled)
    End Sub

    ''' <summary>
    ''' The request by mail reaches the mail server (a sink on port 587 of a loopback address of its own) and
    ''' the user is told; with no server there, the user is told how to mail it and the data is on the clipboard.
    ''' </summary>
    <UIFact>
    Public Sub ALicenceRequestIsMailedAndTheUserToldOfTheOutcome()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "chp-mail-" & Guid.NewGuid().ToString("N"))
        ' Each mail test uses its own loopback range (127.31, 127.32, 127.33), with the last two
        ' parts drawn from 1 to 249, so its sink on port 587 does not collide with another test's.
        Dim host As String = "127.31." & New Random().Next(1, 250) & "." & New Random().Next(1, 250)
        ' The host setting is kept here and restored in Finally. The call after each change of the
        ' setting is repeated there once it is restored.
        Dim savedSmtp As String = Global.Champollion.My.MySettings.Default.LicenceServerSmtp
        SetLanguages(languages.english)
        Global.Champollion.My.MySettings.Default.LicenceServerSmtp = host
        ObfuscateString()
        mainLicence_V2015 = Nothing
        Try
            ' Disposal runs in reverse order, so the message answerer goes first, then the SMTP
            ' sink, then the licence server.
            Using server As StandIn = LicenceServer(), sink As New StandIn("smtp_sink.py", "--host " & host & " --port 587 --dir """ & folder & """"), answers As New MessageBoxAnswer
                Using report As frmIncidentReport = LicenceDialog()
                    RequestFill(report)
                    report.btnRequestByMail.PerformClick()
                    Assert.True(MainWindowTests.PumpUntil(Function() answers.Texts.Count > 0))
                    Assert.Equal(MailReport(Nothing), answers.Texts(0))
                    ' Substring(9) removes "Subject: " (eight characters plus the space) from the
                    ' first Subject line of the single .eml file.
                    Assert.StartsWith("REQUEST jeanne@example.org", File.ReadAllLines(Directory.GetFiles(folder, "*.eml").Single).First(Function(l) l.StartsWith("Subject:")).Substring(9))
                    report.Close()
                End Using
            End Using
            ' The sink is disposed by this point, so nothing listens on that host and port and the
            ' send fails. The failure is reported through the apiMessages_1467 text that
            ' MailReport also uses for errors.
            Using answers As New MessageBoxAnswer, report As frmIncidentReport = LicenceDialog()
                RequestFill(report)
                report.txtComments.Text = "Mon commentaire"
                report.btnRequestByMail.PerformClick()
                Assert.True(MainWindowTests.PumpUntil(Function() answers.Texts.Any(Function(t) t.StartsWith(apiMessages_1467))))
                ' On failure the request data is put on the clipboard, including the typed comment
                ' as the userComments_0 entry.
                Assert.Contains("userComments_0=Mon commentaire", Clipboard.GetText())
                report.Close()
            End Using
        Finally
            Global.Champollion.My.MySettings.Default.LicenceServerSmtp = savedSmtp
            ObfuscateString()
            mainLicence_V2015 = Nothing
            ' The folder exists only if the sink wrote into it, so it is deleted only in that
            ' case.
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Try
    End Sub

    Private Shared Sub RequestFill(report As frmIncidentReport)
        report.txtName.Text = "Jeanne"
        report.txtSurname.Text = "Champ"
        report.cmbCivility.SelectedIndex = 1
        report.txtMailAddress.Text = "jeanne@example.org"
        ' The address and its confirmation box get the same value, so the request's address check
        ' passes.
        report.txtMailAddressControl.Text = "jeanne@example.org"
    End Sub

    <UIFact>
    Public Sub ASupportReportReachesTheMailServerWithItsAttachment()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "chp-mail-" & Guid.NewGuid().ToString("N"))
        Dim host As String = "127.32." & New Random().Next(1, 250) & "." & New Random().Next(1, 250)
        Dim savedSmtp As String = Global.Champollion.My.MySettings.Default.LicenceServerSmtp
        Dim attached As String = Path.Combine(Path.GetTempPath(), "capture-" & Guid.NewGuid().ToString("N") & ".txt")
        SetLanguages(languages.english)
        File.WriteAllText(attached, "ce que je vois")
        Global.Champollion.My.MySettings.Default.LicenceServerSmtp = host
        ObfuscateString()
        Try
            Using sink As New StandIn("smtp_sink.py", "--host " & host & " --port 587 --dir """ & folder & """"), answers As New MessageBoxAnswer
                Using report As frmIncidentReport = LicenceDialog()
                    report.SetTab(frmIncidentReport.tabList.tabReport)
                    report.txtUserComments.Text = "Le programme se ferme"
                    ' As btnAddFile lists a file chosen
                    report.lstAttachedFiles.Items.Add(New ListViewItem(Path.GetFileName(attached)) With {.Tag = attached})
                    report.btnReportSend.PerformClick()
                    ' The wait requires both the received mail file and the answered box, since
                    ' either one can come first.
                    Assert.True(MainWindowTests.PumpUntil(Function() Directory.Exists(folder) AndAlso Directory.GetFiles(folder, "*.eml").Length > 0 AndAlso answers.Texts.Count > 0))
                    report.Close()
                End Using
                ' The answer is the report's, not the licence request's (MailReport)
                Assert.Equal({apiMessages_986 & vbCrLf & apiMessages_987}, answers.Texts)
            End Using
            Dim received As String = File.ReadAllText(Directory.GetFiles(folder, "*.eml").Single)
            ' These checks show the report was sent with the LOG subject and the user-action text,
            ' not as a licence request.
            Assert.Contains("Subject: LOG - ", received)
            Assert.Contains("Sent by action of the user", received)
            Assert.Contains(Path.GetFileName(attached), received)
            ' "ce que je vois" is 14 ASCII bytes, which encode to 20 Base64 characters. That fits
            ' on one encoded line, so it appears unbroken in the mail.
            Assert.Contains(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("ce que je vois")), received)
        Finally
            Global.Champollion.My.MySettings.Default.LicenceServerSmtp = savedSmtp
            ObfuscateString()
            File.Delete(attached)
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Try
    End Sub

    ' A file attached, then removed from the disk, stays listed: the comment typed and the dialog shown again go on
    <UIFact>
    Public Sub AnAttachedFileRemovedFromTheDiskLeavesTheReportWorking()
        Dim attached As String = Path.Combine(Path.GetTempPath(), "capture-" & Guid.NewGuid().ToString("N") & ".txt")
        SetLanguages(languages.english)
        File.WriteAllText(attached, "ce que je vois")
        Using report As frmIncidentReport = LicenceDialog()
            report.SetTab(frmIncidentReport.tabList.tabReport)
            report.lstAttachedFiles.Items.Add(New ListViewItem(Path.GetFileName(attached)) With {.Tag = attached})
            ' The file is deleted only after it is listed, so the item keeps a Tag that points to
            ' a file that is no longer there.
            File.Delete(attached)
            report.txtUserComments.Text = "Le programme se ferme"
            ' Hiding and showing the dialog again must neither drop the stale item nor disable
            ' sending.
            report.Hide()
            report.Show()
            Assert.Equal(attached, report.lstAttachedFiles.Items.Cast(Of ListViewItem).Single().Tag)
            Assert.True(report.btnReportSend.Enabled)
            report.Close()
        End Using
    End Sub

    ' An older install that frmOlderVersions removes (listed as frmMain.TimerHistograms.vb lists it) was replaced by this version: the
    ' main window's timer then mails the upgrade report, which names it.
    <UIFact>
    Public Sub AnOlderVersionRemovedIsReportedAsTheUpgradesLastVersion()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "chp-up-" & Guid.NewGuid().ToString("N"))
        Dim host As String = "127.33." & New Random().Next(1, 250) & "." & New Random().Next(1, 250)
        Dim savedSmtp As String = Global.Champollion.My.MySettings.Default.LicenceServerSmtp
        Dim main As frmMain = MainWindowTests.MainWindow()
        Global.Champollion.My.MySettings.Default.LicenceServerSmtp = host
        ObfuscateString()
        Try
            Using server As StandIn = LicenceServer(), sink As New StandIn("smtp_sink.py", "--host " & host & " --port 587 --dir """ & folder & """"),
                  olderVersions As New frmOlderVersions
                ' Setting the licence read from a fresh request gives the upgrade report an
                ' address to put in its subject.
                mainLicence_V2015 = LicenceRead_V2015(Request(Date.Now))
                olderVersions.Show()
                ' The item is added already checked. The number in its label is what the report
                ' later writes as "Last version".
                olderVersions.lstOlderVersions.Items.Add(New itemTag("Version 1.5.0.0", "true"), True)
                olderVersions.btnUninstall.PerformClick()
                Assert.True(MainWindowTests.PumpUntil(Function() Directory.Exists(folder) AndAlso Directory.GetFiles(folder, "*.eml").Length > 0, 40))
            End Using
            Dim received As String = File.ReadAllText(Directory.GetFiles(folder, "*.eml").Single)
            Assert.Contains("Subject: UPGRADE - jeanne@example.org", received)
            ' The "Version " label prefix is gone from the report, which keeps only the version
            ' number.
            Assert.Contains("Last version=1.5.0.0", received)
        Finally
            Global.Champollion.My.MySettings.Default.LicenceServerSmtp = savedSmtp
            ObfuscateString()
            mainLicence_V2015 = Nothing
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Try
    End Sub

    ' The program's start asks for the older installs: one that the system lists (Mono's registry here), older than this
    ' version and with its uninstaller, is offered by frmOlderVersions during the fade-in; with the option off
    ' (CheckOldVersions=no, as its "do not ask again" writes it) nothing is shown.
    <UIFact>
    Public Sub AnOlderInstallIsOfferedAtTheStartUnlessTheOptionIsOff()
        ' A unique subkey name keeps this entry apart from any real uninstall entries and from
        ' other runs.
        Dim uninstallKey As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall\chp-older-" & Guid.NewGuid().ToString("N")
        Dim savedCheck As Object = Registry.GetValue(Root, "CheckOldVersions", Nothing)
        Using entry As RegistryKey = Registry.CurrentUser.CreateSubKey(uninstallKey)
            entry.SetValue("DisplayName", "Champollion 1.5")
            entry.SetValue("DisplayVersion", "1.5.0.0")
            entry.SetValue("UninstallString", "true")
        End Using
        Try
            Registry.SetValue(Root, "CheckOldVersions", "yes")
            ' With the option on, the listed entry comes back as "Version " followed by its
            ' DisplayVersion.
            Assert.Equal({"Version 1.5.0.0"}, OfferedAtStart())
            Registry.SetValue(Root, "CheckOldVersions", "no")
            Assert.Empty(OfferedAtStart())
        Finally
            ' The entry is removed whether or not the asserts passed; False means no error if it
            ' is already gone.
            Registry.CurrentUser.DeleteSubKey(uninstallKey, False)
            mainLicence_V2015 = Nothing
            Using programKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Champollion", True)
                ' CheckOldVersions is put back as it was, or deleted when it did not exist before.
                If IsNothing(savedCheck) Then programKey.DeleteValue("CheckOldVersions", False) Else programKey.SetValue("CheckOldVersions", savedCheck)
            End Using
        End Try
    End Sub

    ' The main window started again as the program starts it, until its fade-in is over: what frmOlderVersions listed
    ' then (closed at once).
    Private Shared Function OfferedAtStart() As List(Of String)
        Dim offered As New List(Of String), place As Point? = Nothing
        ' Every open main window is disposed so that a new start runs, and the last one's position
        ' is kept.
        For Each shown As frmMain In Application.OpenForms.OfType(Of frmMain).ToList()
            place = shown.Location
            shown.Dispose()
        Next
        Using watch As New Timer With {.Interval = 50}
            ' The handler polls every 50 ms for a visible older-versions window. It copies that
            ' window's list before closing and disposing it, so each window is read only once.
            AddHandler watch.Tick, Sub()
                                       Dim olderVersions As frmOlderVersions = Application.OpenForms.OfType(Of frmOlderVersions).FirstOrDefault(Function(f) f.Visible)
                                       If IsNothing(olderVersions) Then Exit Sub
                                       offered.AddRange(olderVersions.lstOlderVersions.Items.Cast(Of Object).Select(Function(item) item.ToString))
                                       olderVersions.btnClose.PerformClick()
                                       olderVersions.Dispose()
                                   End Sub
            watch.Start()
            Dim main As frmMain = MainWindowTests.MainWindow()
            ' Where the window stood: a new one opens further down the screen, past the other tests' screen shots
            If place.HasValue Then main.Location = place.Value
            ' The wait lasts until loading ends and the startup worker stops. If the
            ' older-versions window did not appear by then, the list comes back empty.
            MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0 AndAlso Not main.bgwStartupBuild.IsBusy)
        End Using
        Return offered
    End Function

End Class
