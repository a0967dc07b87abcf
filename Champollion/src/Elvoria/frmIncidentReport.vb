' Settings-style form whose handlers re-run local licence registration, save three checkbox
' options as per-user registry values, and show the licence agreement. The licence handler reads
' the shared mainLicence_V2015 state and may stop early on a user's No. Otherwise it refreshes
' that state and passes it to LicenceInitialize. The checkbox handlers write on every
' CheckedChanged event, so a setting is saved as soon as it toggles, including when code sets
' Checked.
Imports Champollion
Imports Microsoft.Win32
Imports ChpExt.ChpExtUtils
Imports System.Runtime.CompilerServices


Namespace Global.Elvoria
Partial Public Class frmIncidentReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents txtMailAddressControl As System.Windows.Forms.TextBox
    Friend WithEvents lblMailControl As System.Windows.Forms.Label
    Friend WithEvents txtMailAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblMailValidStatus As System.Windows.Forms.Label
    Friend WithEvents chkUseExternalReader As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlwaysOpenMatchingMedia As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckOlderVersions As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Holder for outgoing mail settings; both lists are created empty with each instance, so items
    ''' can be added without a null check.
    ''' </summary>
    Private Class mailContainer

        Public mailRecipients As New List(Of String)
        Public mailfromEmailAddress As String
        Public mailSubject As String
        Public mailBody As String
        Public mailUserName As String
        Public mailPassword As String
        Public mailPort As Integer
        Public mailServer As String
        Public mailAttachments As New List(Of String)
    End Class

    Private Sub btnUSBRead_Click(sender As Object, e As EventArgs) Handles btnUSBRead.Click
        Dim mainWindowState As FormWindowState


        ' The main form's window state is captured here and put back at the end, after
        ' registration has run.
        mainWindowState = frmMain.WindowState

        ' The current cursor is kept so each exit path, including the two early returns, can
        ' restore it after the wait cursor.
        Dim Mycursor As Cursor = Cursor

        Cursor = Cursors.WaitCursor

        If Not IsNothing(mainLicence_V2015) Then
            ' Status 2 and status 1 each ask for confirmation with a different message; answering
            ' No restores the cursor and leaves before any field is touched. Any other status, or
            ' no licence object at all, goes straight on.
            If mainLicence_V2015.status = 2 Then

                If MsgBox(apiMessages_1528 & vbCrLf & apiMessages_1549,
                         MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Elvoria 2.0") = MsgBoxResult.No Then

                    Cursor = Mycursor

                    Exit Sub
                End If

            ElseIf mainLicence_V2015.status = 1 Then

                If MsgBox(apiMessages_1529 & vbCrLf & apiMessages_1549,
                         MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Elvoria 2.0") = MsgBoxResult.No Then

                    Cursor = Mycursor
                    Exit Sub
                End If

            End If
        End If


        ' Fields are reset to a placeholder text and the mail check labels hidden before
        ' registration; DoEvents lets the form repaint these changes while the handler is still
        ' running.
        Me.txtComments.Text = ""
        Me.txtSurname.Text = apiMessages_1550
        Me.txtName.Text = apiMessages_1550

        txtMailAddress.Text = apiMessages_1550
        txtMailAddressControl.Text = apiMessages_1550
        txtMailAddressControl.Visible = False
        My.Application.DoEvents()


        Me.lblMailValidStatus.Visible = False
        Me.lblMailControl.Visible = False

        My.Application.DoEvents()

        ' Only a result of 1 refreshes mainLicence_V2015; any other result shows an error box and
        ' keeps the previous licence object.
        If TryLocalRegister() = 1 Then
            mainLicence_V2015 = LicenceCheck_V2015()
        Else
            MsgBox(apiMessages_1551 & vbCrLf & apiMessages_2054 & vbCrLf &
                                   vbCrLf & "support@helpdesk.example", MsgBoxStyle.Critical, "Elvoria 2.0")
        End If

        ' Runs on both paths, so it may receive the old licence value, which can be Nothing if
        ' none was ever loaded.
        LicenceInitialize(mainLicence_V2015)

        ' The hidden control copy is synced to whatever the mail address box holds after
        ' initialization.
        txtMailAddressControl.Text = txtMailAddress.Text
        txtMailAddressControl.Visible = False


        frmMain.WindowState = mainWindowState

        My.Application.DoEvents()

        Cursor = Mycursor
    End Sub

    ''' <summary>
    ''' Tab positions of the form, numbered from 0.
    ''' </summary>
    Enum tabList

        tabLanguage = 0
        tabReport = 1
        tabSkin = 2
        tabLicence = 3
    End Enum



    Private Sub chkUseExternalReader_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseExternalReader.CheckedChanged
        Dim regKeyBase As String
        ' Registry.SetValue creates this current-user key if it does not exist yet.
        regKeyBase = "HKEY_CURRENT_USER\Software\Elvoria"

        If chkUseExternalReader.Checked Then
            Registry.SetValue(regKeyBase, "UseExternalPDF", "YES")
        Else
            Registry.SetValue(regKeyBase, "UseExternalPDF", "NO")
        End If
    End Sub

    Private Sub chkAlwaysOpenMatchingMedia_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlwaysOpenMatchingMedia.CheckedChanged

        Dim regKeyBase As String
        regKeyBase = "HKEY_CURRENT_USER\Software\Elvoria"

        ' Written to the windows subkey; unchecked stores an asterisk rather than NO.
        If chkAlwaysOpenMatchingMedia.Checked Then
            Registry.SetValue(regKeyBase & "\windows", "OpenMatchingImage", "YES")
        Else
            Registry.SetValue(regKeyBase & "\windows", "OpenMatchingImage", "*")
        End If
    End Sub


    Private Sub chkCheckOlderVersions_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheckOlderVersions.CheckedChanged
        ' Stored through RegistrySet in lowercase yes/no, unlike the uppercase values the two
        ' handlers above write directly.
        If chkCheckOlderVersions.Checked Then
            RegistrySet("CheckOldVersions", "yes")
        Else
            RegistrySet("CheckOldVersions", "no")
        End If
    End Sub

    Private Sub btnEulaShow_Click(sender As Object, e As EventArgs) Handles btnEulaShow.Click
        Dim eulaFilePath As String


        ' The name from apiMessages_2116 is appended directly to the startup folder, so that text
        ' must carry its own leading path separator.
        eulaFilePath = Application.StartupPath & apiMessages_2116


        frmOnlineHelp.ShowEulaMode(eulaFilePath)

        ' The flag is recorded only when the viewer reports approval; declining leaves any earlier
        ' value as it was.
        If frmOnlineHelp.approved Then
            RegistrySet("eulashown", "YES")
        End If
    End Sub
End Class
End Namespace
