' Applies a color skin to the main form, its four menus and a registry of secondary forms, while
' keeping this form's own controls at fixed colors. SetColor works in a set order: it initializes
' skin state on first use, builds the shared allForms registry once, pushes the color through
' RecursiveSetSkin to the main form, each registered form and the menus, then refreshes the ruler
' and MRU menus. Each BackColorChanged or ForeColorChanged handler below reacts to any color
' change, including one made by skinning, by setting its control straight back to a fixed or
' stored color. A handler's own assignment raises its event once more, but that second call
' assigns the same color, so the loop ends. The two checkbox handlers keep at least one of menus
' and toolbars shown.
Partial Public Class frmIncidentReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called with the chosen skin color. RecursiveSkinInit must run on a tree before
    ''' RecursiveSetSkin is used on it, which is why the init steps come before the matching set
    ''' steps.
    ''' </summary>
    Private Sub SetColor(thisColor As Color)
        Dim isLight As Boolean
        Dim doMainForm As Boolean = False
        ' A Nothing Tag on the main form is taken to mean skin setup has not yet run. doMainForm
        ' records this so the registered forms can be initialized later in the same call, once
        ' allForms exists.
        If IsNothing(frmMain.Tag) Then
            RecursiveSkinInit(frmMain)
            RecursiveSkinInit(frmMain.mnuVruller)
            RecursiveSkinInit(frmMain.mnuPageBreakOptions)
            RecursiveSkinInit(frmMain.mnuContrast)
            RecursiveSkinInit(frmMain.mnuMarkers)
            doMainForm = True
        End If

        ' isLight is true only when all three channels exceed 240. For example, (245, 245, 245)
        ' counts as light, but (245, 245, 230) does not because blue fails. The flag is passed to
        ' every RecursiveSetSkin call below.
        isLight = False
        If thisColor.R > 240 And thisColor.G > 240 And thisColor.B > 240 Then
            isLight = True
        End If

        RecursiveSetSkin(frmMain, thisColor, isLight)

        ' The registry is built only once and then reused on later calls. Each entry takes a form,
        ' its owner (frmMain, or frmScreenCapture for its two child forms) and a name or "*".
        ' Adding a form here is what brings it under skinning.
        If IsNothing(allForms) Then
            allForms = New TopMostClass(Me)
            allForms.topMostAdd(frmMain.InkAdvancedParameters, frmMain, "InkAdvancedParameters")
            allForms.topMostAdd(frmMain.advancedMediaList, frmMain, "advancedMediaList")
            allForms.topMostAdd(frmMain.advancedTextList, frmMain, "advancedTextList")
            allForms.topMostAdd(frmMain.thisPrintPreview, frmMain, "thisPrintPreview")
            allForms.topMostAdd(frmMain.thisMarkerDialog, frmMain, "thisMarkerDialog")
            allForms.topMostAdd(frmMain.frmZoom, frmMain, "frmZoomGlass")
            allForms.topMostAdd(frmDbgHeuristicTest, frmMain, "*")
            allForms.topMostAdd(frmTranscriptionsList, frmMain, "*")
            allForms.topMostAdd(frmTextSearch, frmMain, "*")
            allForms.topMostAdd(frmInkPreview, frmMain, "*")
            allForms.topMostAdd(frmContrastLawList, frmMain, "*")
            allForms.topMostAdd(frmMediaList, frmMain, "*")
            allForms.topMostAdd(frmMain.frmInteractivity, frmMain, "frmInteractivity")
            allForms.topMostAdd(frmMain.graphPick, frmMain, "graphPick")
            ' This form registers itself too, so skinning reaches its controls and fires the
            ' color-pinning handlers below.
            allForms.topMostAdd(Me, frmMain, "*")

            allForms.topMostAdd(frmPdfImport, frmMain, "*")
            allForms.topMostAdd(frmAdvancedTextSearch, frmMain, "*")
            allForms.topMostAdd(frmChooseImage, frmMain, "*")
            allForms.topMostAdd(frmCitiesDictionnary, frmMain, "*")
            allForms.topMostAdd(frmDocumentInfo, frmMain, "*")
            allForms.topMostAdd(frmFileManager, frmMain, "*")
            allForms.topMostAdd(frmMarkersList, frmMain, "*")
            allForms.topMostAdd(frmMarkersReLink, frmMain, "*")
            allForms.topMostAdd(frmMarkersSetChoose, frmMain, "*")
            allForms.topMostAdd(frmPageBreakSetup, frmMain, "*")
            allForms.topMostAdd(frmPersonCompare, frmMain, "*")
            allForms.topMostAdd(frmPlaceDoublons, frmMain, "*")
            allForms.topMostAdd(frmSettingsManager, frmMain, "*")
            allForms.topMostAdd(frmSplashInfo, frmMain, "*")
            allForms.topMostAdd(frmPrintPreviewExt, frmMain, "*")
            allForms.topMostAdd(frmLineNumber, frmMain, "*")
            allForms.topMostAdd(frmScreenCapture, frmMain, "*")
            allForms.topMostAdd(frmScreenZone, frmMain, "*")
            allForms.topMostAdd(frmMain.frmSettingsExt, frmMain, "frmSettings")
            allForms.topMostAdd(frmScreenCapture.frmCapturePreview, frmScreenCapture, "frmCapturePreview")
            allForms.topMostAdd(frmBigSizeImage, frmMain, "*")
            allForms.topMostAdd(frmScreenCapture.frmQNote, frmScreenCapture, "frmQuickNote")
            allForms.topMostAdd(frmAutoPageBreakSettings, frmMain, "*")
            allForms.topMostAdd(frmLanguagesDictionnary, frmMain, "*")
            allForms.topMostAdd(frmOlderVersions, frmMain, "*")
        End If

        ' Registered forms are initialized only on the first call, right after the registry is
        ' created. Forms added to the list in code that runs after that first call would not be
        ' initialized.
        If doMainForm Then
            For Each thisForm As Form In allForms.toForms
                ' Errors are swallowed per form, so one form that fails to initialize does not
                ' stop the rest of the loop.
                Try
                    RecursiveSkinInit(thisForm)
                Catch ex As Exception
                End Try
            Next
        End If
        ' Runs on every call. Again, a failure on one form is ignored and the loop moves on to the
        ' next form.
        For Each thisForm As Form In allForms.toForms
            Try
                RecursiveSetSkin(thisForm, thisColor, isLight)
            Catch ex As Exception
            End Try
        Next


        ' The four menus are skinned one by one, matching their separate initialization at the top
        ' of the method.
        RecursiveSetSkin(frmMain.mnuVruller, thisColor, isLight)
        RecursiveSetSkin(frmMain.mnuPageBreakOptions, thisColor, isLight)
        RecursiveSetSkin(frmMain.mnuContrast, thisColor, isLight)
        RecursiveSetSkin(frmMain.mnuMarkers, thisColor, isLight)

        ' These refreshes run last so the ruler and recent-file menus are redrawn with the colors
        ' just applied.
        frmMain.RullerRefresh()
        frmMain.MRUMenusRefresh()
    End Sub

    ''' <summary>
    ''' Pins the tab to Wheat whatever color skinning tries to apply. The label and panel handlers
    ''' that follow work the same way.
    ''' </summary>
    Private Sub tabSetLanguage_BackColorChanged(sender As Object, e As EventArgs) Handles tabSetLanguage.BackColorChanged
        tabSetLanguage.BackColor = Color.Wheat
    End Sub

    Private Sub lblSlogan_BackColorChanged(sender As Object, e As EventArgs) Handles lblSlogan.BackColorChanged
        lblSlogan.BackColor = Color.Wheat
    End Sub

    Private Sub pnlInfo_BackColorChanged(sender As Object, e As EventArgs) Handles pnlInfo.BackColorChanged
        pnlInfo.BackColor = Color.Wheat
    End Sub

    Private Sub lblLicenceStatus_BackColorChanged(sender As Object, e As EventArgs) Handles lblLicenceStatus.BackColorChanged
        lblLicenceStatus.BackColor = Color.Wheat

    End Sub

    Private Sub lblLicenceMandatoryFields_BackColorChanged(sender As Object, e As EventArgs) Handles lblLicenceMandatoryFields.BackColorChanged
        lblLicenceMandatoryFields.BackColor = Color.Wheat

    End Sub

    Private Sub lblCivility_BackColorChanged(sender As Object, e As EventArgs) Handles lblCivility.BackColorChanged
        lblCivility.BackColor = Color.Wheat

    End Sub

    Private Sub lblName_BackColorChanged(sender As Object, e As EventArgs) Handles lblName.BackColorChanged
        lblName.BackColor = Color.Wheat

    End Sub

    Private Sub lblSurName_BackColorChanged(sender As Object, e As EventArgs) Handles lblSurname.BackColorChanged
        lblSurname.BackColor = Color.Wheat

    End Sub

    Private Sub lblMail_BackColorChanged(sender As Object, e As EventArgs) Handles lblMail.BackColorChanged
        lblMail.BackColor = Color.Wheat

    End Sub

    Private Sub lblMailControl_BackColorChanged(sender As Object, e As EventArgs) Handles lblMailControl.BackColorChanged
        lblMailControl.BackColor = Color.Wheat

    End Sub

    Private Sub lblComents_BackColorChanged(sender As Object, e As EventArgs) Handles lblComents.BackColorChanged
        lblComents.BackColor = Color.Wheat

    End Sub

    Private Sub lblRemainingCharacters_BackColorChanged(sender As Object, e As EventArgs) Handles lblRemainingCharacters.BackColorChanged
        lblRemainingCharacters.BackColor = Color.Wheat

    End Sub

    Private Sub lblMailValidStatus_BackColorChanged(sender As Object, e As EventArgs) Handles lblMailValidStatus.BackColorChanged
        lblMailValidStatus.BackColor = Color.Wheat

    End Sub

    Private Sub lblMailMismatch_BackColorChanged(sender As Object, e As EventArgs) Handles lblMailMismatch.BackColorChanged
        lblMailMismatch.BackColor = Color.Wheat

    End Sub
    Private Sub lblLicenceCopyInvite_BackColorChanged(sender As Object, e As EventArgs) Handles lblLicenceCopyInvite.BackColorChanged
        lblLicenceCopyInvite.BackColor = Color.Wheat

    End Sub

    ''' <summary>
    ''' Restores the button's own color from its Tag rather than a constant. Tag must already hold a
    ''' Color before any color change happens. A Nothing Tag converts to an empty Color, and any
    ''' other type makes the cast throw.
    ''' </summary>
    Private Sub btnRequestByMail_BackColorChanged(sender As Object, e As EventArgs) Handles btnRequestByMail.BackColorChanged
        btnRequestByMail.BackColor = CType(btnRequestByMail.Tag, Color)
    End Sub

    Private Sub btnUsbRead_BackColorChanged(sender As Object, e As EventArgs) Handles btnUSBRead.BackColorChanged
        btnUSBRead.BackColor = CType(btnUSBRead.Tag, Color)
    End Sub

    Private Sub btnLicenceInput_BackColorChanged(sender As Object, e As EventArgs) Handles btnLicenceInput.BackColorChanged
        btnLicenceInput.BackColor = CType(btnLicenceInput.Tag, Color)

    End Sub

    Private Sub btnKeyValidate_BackColorChanged(sender As Object, e As EventArgs) Handles btnKeyValidate.BackColorChanged
        btnKeyValidate.BackColor = CType(btnKeyValidate.Tag, Color)

    End Sub


    ''' <summary>
    ''' Keeps this label red against any skin foreground color.
    ''' </summary>
    Private Sub lblMailMismatch_ForeColorChanged(sender As Object, e As EventArgs) Handles lblMailMismatch.ForeColorChanged
        lblMailMismatch.ForeColor = Color.Red

    End Sub

    ''' <summary>
    ''' Like the other panels, the sending panel stays Wheat.
    ''' </summary>
    Private Sub pnlSending_BackColorChanged(sender As Object, e As EventArgs) Handles pnlSending.BackColorChanged
        pnlSending.BackColor = Color.Wheat

    End Sub


    Private Sub lblLicenceSending_BackColorChanged(sender As Object, e As EventArgs) Handles lblLicenceSending.BackColorChanged
        lblLicenceSending.BackColor = Color.Wheat

    End Sub


    ''' <summary>
    ''' Black text is kept on the fixed Wheat background, whatever the skin's light or dark text
    ''' choice would be.
    ''' </summary>
    Private Sub lblLicenceSending_ForeColorChanged(sender As Object, e As EventArgs) Handles lblLicenceSending.ForeColorChanged
        lblLicenceSending.ForeColor = Color.Black

    End Sub

    Private Sub lblLicenceCopyInvite_ForeColorChanged(sender As Object, e As EventArgs) Handles lblLicenceCopyInvite.ForeColorChanged
        lblLicenceCopyInvite.ForeColor = Color.Black

    End Sub

    Private Sub lblSlogan_ForeColorChanged(sender As Object, e As EventArgs) Handles lblSlogan.ForeColorChanged
        ' Fixed RGB foreground (176, 21, 19) for the slogan, kept against any skin color.
        lblSlogan.ForeColor = Color.FromArgb(176, 21, 19)

    End Sub

    Private Sub lblLicenceMandatoryFields_ForeColorChanged(sender As Object, e As EventArgs) Handles lblLicenceMandatoryFields.ForeColorChanged
        lblLicenceMandatoryFields.ForeColor = Color.Black

    End Sub


    Private Sub lblCivility_ForeColorChanged(sender As Object, e As EventArgs) Handles lblCivility.ForeColorChanged
        lblCivility.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Same pinning to black for each field caption and button below.
    ''' </summary>
    Private Sub lblName_ForeColorChanged(sender As Object, e As EventArgs) Handles lblName.ForeColorChanged
        lblName.ForeColor = Color.Black

    End Sub


    Private Sub lblSurname_ForeColorChanged(sender As Object, e As EventArgs) Handles lblSurname.ForeColorChanged
        lblSurname.ForeColor = Color.Black

    End Sub

    Private Sub lblMail_ForeColorChanged(sender As Object, e As EventArgs) Handles lblMail.ForeColorChanged
        lblMail.ForeColor = Color.Black

    End Sub

    Private Sub lblMailControl_ForeColorChanged(sender As Object, e As EventArgs) Handles lblMailControl.ForeColorChanged
        lblMailControl.ForeColor = Color.Black

    End Sub

    Private Sub lblComents_ForeColorChanged(sender As Object, e As EventArgs) Handles lblComents.ForeColorChanged
        lblComents.ForeColor = Color.Black

    End Sub


    Private Sub lblRemainingCharacters_ForeColorChanged(sender As Object, e As EventArgs) Handles lblRemainingCharacters.ForeColorChanged
        lblRemainingCharacters.ForeColor = Color.Black

    End Sub

    Private Sub lblMailValidStatus_ForeColorChanged(sender As Object, e As EventArgs) Handles lblMailValidStatus.ForeColorChanged
        ' The color depends on the current text. Red appears only when the text equals
        ' apiMessages_1393, and any other text, including an empty one, turns green. If the text
        ' changes later without a color change, the color is not re-evaluated.
        If lblMailValidStatus.Text = apiMessages_1393 Then
            lblMailValidStatus.ForeColor = Color.Red
        Else
            lblMailValidStatus.ForeColor = Color.Green

        End If
    End Sub

    Private Sub btnRequestByMail_ForeColorChanged(sender As Object, e As EventArgs) Handles btnRequestByMail.ForeColorChanged
        btnRequestByMail.ForeColor = Color.Black

    End Sub


    Private Sub btnLicenceInput_ForeColorChanged(sender As Object, e As EventArgs) Handles btnLicenceInput.ForeColorChanged
        btnLicenceInput.ForeColor = Color.Black

    End Sub

    Private Sub lblLicenceStatus_ForeColorChanged(sender As Object, e As EventArgs) Handles lblLicenceStatus.ForeColorChanged
        ' Chooses a color per status message. There is no Case Else, so any other text keeps
        ' whatever foreground color skinning just set. The 1394 and 1396 cases share orange.
        Select Case lblLicenceStatus.Text
            Case apiMessages_1374
                lblLicenceStatus.ForeColor = Color.Red
            Case apiMessages_1394
                lblLicenceStatus.ForeColor = Color.Orange
            Case apiMessages_1395
                lblLicenceStatus.ForeColor = Color.Green
            Case apiMessages_1396
                lblLicenceStatus.ForeColor = Color.Orange
        End Select
    End Sub


    ''' <summary>
    ''' The key-entry panel stays Wheat as well.
    ''' </summary>
    Private Sub pnlKeyInput_BackColorChanged(sender As Object, e As EventArgs) Handles pnlKeyInput.BackColorChanged
        pnlKeyInput.BackColor = Color.Wheat

    End Sub

    Private Sub btnKeyValidate_ForeColorChanged(sender As Object, e As EventArgs) Handles btnKeyValidate.ForeColorChanged
        btnKeyValidate.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' The licence tab is pinned to Wheat like the language tab.
    ''' </summary>
    Private Sub tabLicence_BackColorChanged(sender As Object, e As EventArgs) Handles tabLicence.BackColorChanged
        tabLicence.BackColor = Color.Wheat
    End Sub

    Private Sub chkShowToolBars_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowToolBars.CheckedChanged
        ' Keeps at least one of toolbars and menus shown. Unchecking toolbars while menus are
        ' unchecked re-checks menus, which runs chkShowMenus_CheckedChanged and makes pctMenus
        ' visible.
        If chkShowToolBars.Checked = False AndAlso chkShowMenus.Checked = False Then
            chkShowMenus.Checked = True
        End If
        ' The icon-size options and their title are only relevant, and only visible, while
        ' toolbars are checked.
        ubsGraphicIcon.Visible = chkShowToolBars.Checked
        ubsSmallGraphicIcon.Visible = chkShowToolBars.Checked
        lblIconsTitle.Visible = chkShowToolBars.Checked
    End Sub

    Private Sub chkShowMenus_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowMenus.CheckedChanged
        ' Mirror of the toolbar rule. Unchecking menus while toolbars are unchecked forces
        ' toolbars back on, and the toolbar handler then shows the icon controls.
        If chkShowMenus.Checked = False AndAlso chkShowToolBars.Checked = False Then
            chkShowToolBars.Checked = True
        End If
        pctMenus.Visible = chkShowMenus.Checked
    End Sub

End Class
