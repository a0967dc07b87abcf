''' <summary>
''' Réglages de l'interactivité du document (interactivitySettingsItem) : le surlignage de la ligne
''' et du repère sous le pointeur, et la bulle de texte. SetSettings donne les réglages ; Appliquer
''' (ou chaque changement, au fur et à mesure) les y écrit et les rend à frmMain par SettingsApply.
''' </summary>
Public Class frmInteractivitySettings

    ''' <summary>
    ''' Raised only by SettingsApplyNow. It carries the settings held by the form after every
    ''' control's value has been written into them.
    ''' </summary>
    Public Event SettingsApply(settings As interactivitySettingsItem)

    Private settings As New interactivitySettingsItem
    ''' <summary>
    ''' True while SetSettings fills the controls. The CheckedChanged events that those assignments
    ''' fire then skip Option_Changed's apply, so values that are only half loaded are never sent
    ''' back.
    ''' </summary>
    Private settingsLoading As Boolean = False

    ''' <summary>
    ''' The modes map loosely to radio buttons. Any non-zero enlightTextMode selects invert. Only a
    ''' markerEnlightMode of 2 selects invert, and any other value selects the fixed color. Only a
    ''' followMode of 1 follows the cursor.
    ''' </summary>
    Public Sub SetSettings(thisSettings As interactivitySettingsItem)
        settings = thisSettings
        settingsLoading = True
        chkTextEnlight.Checked = settings.textEnlight
        rdTextInvert.Checked = settings.enlightTextMode <> 0
        rdTextBackColor.Checked = Not rdTextInvert.Checked
        btnTextColor.BackColor = settings.enlightTextColor
        chkMarkerEnlight.Checked = settings.markerEnlight
        rdMarkerInvert.Checked = settings.markerEnlightMode = 2
        rdMarkerFixedColor.Checked = Not rdMarkerInvert.Checked
        btnMarkerColor.BackColor = settings.markerEnlightColor
        chkShowFlyingLabel.Checked = settings.showFlyingLabel
        chkShowLineNumber.Checked = settings.showLineNumber
        rdFollowCursor.Checked = settings.followMode = 1
        rdFollowMarker.Checked = Not rdFollowCursor.Checked
        chkLockUp.Checked = settings.lockUp
        chkLockDown.Checked = settings.lockDown
        chkLockLeft.Checked = settings.lockLeft
        btnLabelBackColor.BackColor = settings.flyingLabel.backColor
        btnLabelLineColor.BackColor = settings.flyingLabel.lineColor
        settingsLoading = False
    End Sub

    ''' <summary>Writes the choices into the settings given, then hands them to frmMain.</summary>
    Private Sub SettingsApplyNow()
        settings.textEnlight = chkTextEnlight.Checked
        ' The modes are written back as fixed codes. A text mode of 3 loads as invert and is saved
        ' as 1, and a marker mode of 1 loads as fixed color and is saved as 0.
        settings.enlightTextMode = If(rdTextInvert.Checked, 1, 0)
        settings.enlightTextColor = btnTextColor.BackColor
        settings.markerEnlight = chkMarkerEnlight.Checked
        settings.markerEnlightMode = If(rdMarkerInvert.Checked, 2, 0)
        settings.markerEnlightColor = btnMarkerColor.BackColor
        settings.showFlyingLabel = chkShowFlyingLabel.Checked
        settings.showLineNumber = chkShowLineNumber.Checked
        settings.followMode = If(rdFollowCursor.Checked, 1, 0)
        settings.lockUp = chkLockUp.Checked
        settings.lockDown = chkLockDown.Checked
        settings.lockLeft = chkLockLeft.Checked
        settings.flyingLabel.backColor = btnLabelBackColor.BackColor
        settings.flyingLabel.lineColor = btnLabelLineColor.BackColor
        RaiseEvent SettingsApply(settings)
    End Sub

    ''' <summary>
    ''' Only the first radio button of each pair is wired. A switch within a pair changes that
    ''' button's Checked state either way, so each switch applies once.
    ''' </summary>
    Private Sub Option_Changed(sender As Object, e As EventArgs) Handles chkTextEnlight.CheckedChanged, rdTextInvert.CheckedChanged,
            chkMarkerEnlight.CheckedChanged, rdMarkerInvert.CheckedChanged, chkShowFlyingLabel.CheckedChanged, chkShowLineNumber.CheckedChanged,
            rdFollowCursor.CheckedChanged, chkLockUp.CheckedChanged, chkLockDown.CheckedChanged, chkLockLeft.CheckedChanged
        ' Changes are sent immediately only outside loading and only while apply-as-you-go is
        ' ticked. Otherwise they wait for btnApply.
        If Not settingsLoading And chkApplyAsYouGo.Checked Then SettingsApplyNow()
    End Sub

    ''' <summary>
    ''' Shared by the four color buttons. Each button's BackColor is where its color is stored, and
    ''' the dialog opens on that color. Cancelling the dialog leaves the color unchanged.
    ''' </summary>
    Private Sub ColorButton_Click(sender As Object, e As EventArgs) Handles btnTextColor.Click, btnMarkerColor.Click, btnLabelBackColor.Click, btnLabelLineColor.Click
        Dim colorButton As Button = CType(sender, Button)
        dlgColor.Color = colorButton.BackColor
        If dlgColor.ShowDialog = DialogResult.OK Then
            colorButton.BackColor = dlgColor.Color
            ' A color change raises no CheckedChanged, so Option_Changed is called directly and
            ' applies the change under the same loading and apply-as-you-go conditions.
            Option_Changed(sender, e)
        End If
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        SettingsApplyNow()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' The form is hidden rather than closed, so it can be shown again with its settings.
        Hide()
    End Sub

    Private Sub frmInteractivitySettings_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' The texts are set on every show, so a language chosen after the form was created is
        ' picked up.
        If Visible Then SetLanguage()
    End Sub

    Private Sub SetLanguage()
        Text = apiMessages_530 ' Interactivité du document
        grpText.Text = apiMessages_515
        chkTextEnlight.Text = apiMessages_258
        rdTextBackColor.Text = apiMessages_518
        rdTextInvert.Text = apiMessages_516
        grpMarker.Text = apiMessages_511
        chkMarkerEnlight.Text = apiMessages_514
        rdMarkerFixedColor.Text = apiMessages_512
        rdMarkerInvert.Text = apiMessages_516
        grpLabel.Text = apiMessages_517
        chkShowFlyingLabel.Text = apiMessages_526
        chkShowLineNumber.Text = apiMessages_520
        rdFollowCursor.Text = apiMessages_521
        rdFollowMarker.Text = apiMessages_522
        chkLockLeft.Text = apiMessages_523
        chkLockDown.Text = apiMessages_524
        chkLockUp.Text = apiMessages_525
        btnLabelBackColor.Text = apiMessages_518
        btnLabelLineColor.Text = apiMessages_519
        chkApplyAsYouGo.Text = apiMessages_529
        btnApply.Text = apiMessages_528
        btnClose.Text = apiMessages_527
    End Sub

End Class
