Imports ChpExt.ChpExtUtils

''' <summary>
''' Offers to remove the older installs that frmMain.TimerHistograms.vb lists in lstOlderVersions, each an itemTag
''' whose tag is the install's uninstall command; the checked ones are removed.
''' </summary>
Public Class frmOlderVersions

    Private Sub frmOlderVersions_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then SetLanguage()
    End Sub

    Private Sub SetLanguage()
        Text = apiMessages_2115 ' Anciennes versions
        lblOlderVersions.Text = apiMessages_2110 & vbCrLf & apiMessages_2111
        btnUninstall.Text = apiMessages_2112 ' Désinstaller
        btnClose.Text = apiMessages_2113 ' Fermer
        chkDoNotAskAgain.Text = apiMessages_2114 ' Ne plus me demander
    End Sub

    Private Sub btnUninstall_Click(sender As Object, e As EventArgs) Handles btnUninstall.Click
        For Each version As itemTag In lstOlderVersions.CheckedItems
            Try
                RunCommandLine(CStr(version.tag))
                ' This version replaces it: the upgrade report (frmMain.SendVersionReport) names it as the last one
                frmMain.oldVersion = version.text.Replace("Version ", "")
                frmMain.sendUpdateReport = True
            Catch ex As Exception
                LogAddEntry("Exception in frmOlderVersions.btnUninstall_Click " & version.text & ": " & ex.Message, 1)
            End Try
        Next
        Close()
    End Sub

    ''' <summary>Starts an uninstall command: a program, quoted or not, then its arguments.</summary>
    Private Shared Sub RunCommandLine(commandLine As String)
        Dim program As String = commandLine.Trim
        Dim arguments As String = ""
        Dim programEnd As Integer
        If program.StartsWith("""") Then
            programEnd = program.IndexOf(""""c, 1)
            arguments = program.Substring(programEnd + 1).Trim
            program = program.Substring(1, programEnd - 1)
        Else
            programEnd = program.IndexOf(" "c)
            If programEnd > 0 Then
                arguments = program.Substring(programEnd + 1).Trim
                program = program.Substring(0, programEnd)
            End If
        End If
        Process.Start(program, arguments)
    End Sub

    ''' <summary>"Ne plus me demander" turns off the check at start (the same option as frmIncidentReport's).</summary>
    Private Sub frmOlderVersions_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If chkDoNotAskAgain.Checked Then RegistrySet("CheckOldVersions", "no")
    End Sub

End Class
