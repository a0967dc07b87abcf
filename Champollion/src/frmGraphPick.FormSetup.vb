' Sets up a tool window that floats beside frmMain. On its first appearance it places itself next
' to the main window's tools panel. Each later show or hide switches the update timer and loads or
' saves the form settings. It copies ink and paper colours from the main window, fills captions
' from the apiMessages strings and sizes toolbar icons. The pick and memorize buttons raise events
' for subscribers and then reveal the editing controls. A close by the user only hides the form,
' so its state survives until ClearExtract resets the extract, trajectories, undo sets and field
' display.
Imports ChpExt

Partial Public Class frmGraphPick
    Inherits System.Windows.Forms.Form

#Region "Help access"
    Private Sub btnHelp_Click(sender As Object, e As System.EventArgs) Handles btnHelp.Click
        ' Opens the online help at this form's own context ID.
        frmOnlineHelp.SetHelp(Me.helpContextID)
    End Sub
    Private Sub btnHelpDisplay()
        ' The help button is shown only when helpList holds the PDF named by the current language
        ' prefix followed by "-0001.pdf". A missing list hides the button.
        If IsNothing(helpList) Then
            Me.btnHelp.Visible = False
            Exit Sub
        End If
        If helpList.IndexOf(GetLanguagePrefix() & "-0001.pdf") > -1 Then
            Me.btnHelp.Visible = True
        Else
            Me.btnHelp.Visible = False
        End If
    End Sub
#End Region
#Region "Visual Form elements"
    ''' <summary>
    ''' Limits the default placement to the first show, so later shows keep wherever the form was
    ''' moved to or restored.
    ''' </summary>
    Private neverPopped As Boolean = True
    Private Sub frmGraphPick_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible And neverPopped Then
            neverPopped = False
            ' Starts 350 pixels below the main window's top, level with the tools panel's left
            ' edge, then pulls back so the form stays inside the main window's bottom and right
            ' edges. Example: main Top 100, Bottom 700, form Height 400 gives 450, and 450+400 >
            ' 700, so Top becomes 300.
            Dim tmpTop As Integer = frmMain.Top + 350, tmpLeft As Integer = frmMain.Left + frmMain.pnlTools.Left
            If tmpTop + Me.Height > frmMain.Bottom Then
                tmpTop = frmMain.Bottom - Me.Height
            End If
            If tmpLeft + Me.Width > frmMain.Right Then
                tmpLeft = frmMain.Right - Me.Width
            End If
            Me.Top = tmpTop : Me.Left = tmpLeft
        End If
        ' The update timer runs only while the form is visible.
        tmrUpdate.Enabled = Me.Visible
        If Me.Visible Then
            btnHelpDisplay()
            SetLanguage()
            ' Called on every show, after the first-show placement, so whatever it restores is
            ' applied last.
            FormLoadSettings(Me)
        Else
            ' Hiding the form saves its settings, so the next show can restore them.
            FormSaveSettings(Me, False)
        End If
    End Sub
    ''' <summary>
    ''' The boundary field takes lblInkEdge's colour and the edge field takes lblInkBorder's. The
    ''' local swatches follow the same crossed mapping. Until this runs, all four colours stay
    ''' white.
    ''' </summary>
    Public Sub ColorSet()
        inkBoundaryColor = frmMain.lblInkEdge.BackColor
        inkEdgeColor = frmMain.lblInkBorder.BackColor
        inkInnerColor = frmMain.lblInkPlain.BackColor
        supportColor = frmMain.lblPaperColor.BackColor
        lblBoundaryColor.BackColor = frmMain.lblInkEdge.BackColor
        lblEdgeColor.BackColor = frmMain.lblInkBorder.BackColor
        lblInnerColor.BackColor = frmMain.lblInkPlain.BackColor
        lblPaperColor.BackColor = frmMain.lblPaperColor.BackColor
    End Sub
    Private Sub frmGraphPick_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The memorize button is disabled on every close, so it must be re-enabled before the next
        ' extract can be memorized.
        btnGraphMemorize.Enabled = False
        ' A close by the user is cancelled and turned into a hide, which keeps this instance and
        ' its data for reuse. frmClosed is still raised for every close reason.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
        RaiseEvent frmClosed()
    End Sub
    ''' <summary>
    ''' Builds the three-entry brush list: thin and medium brushes with 0, the wide brush with -1.
    ''' The extract view gets the trajectory context menu, and captions are filled once here and
    ''' again on each show.
    ''' </summary>
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        brushes = New List(Of brushItem)
        brushes.Add(New brushItem(thinBrush, 0))
        brushes.Add(New brushItem(mediumBrush, 0))
        brushes.Add(New brushItem(wideBrush, -1))

        Me.pnlExtractView.ContextMenuStrip = mnuInkTrajectory

        SetLanguage()
    End Sub
    ''' <summary>
    ''' Assigns every visible caption, tooltip and the RTF dialog filter from apiMessages. Some
    ''' strings are shared, such as 265 for both red menu items and 1539 for the status button and
    ''' the current-function label.
    ''' </summary>
    Public Sub SetLanguage()
        Me.btnRecord.Text = apiMessages_315
        Me.btnRedo.Text = apiMessages_1501
        Me.btnUndo.Text = apiMessages_1534
        Me.btnCancel.Text = apiMessages_80
        Me.grpExtract.Text = apiMessages_1506
        Me.rdManualZoom.Text = apiMessages_507
        Me.rdAutoZoom.Text = apiMessages_508
        Me.hScrInkMix.pText = apiMessages_736
        Me.btnGraphPick.Text = apiMessages_1507
        Me.btnGraphPick.ToolTipText = apiMessages_1508
        Me.btnGraphMemorize.Text = apiMessages_1509
        Me.btnGraphMemorize.ToolTipText = apiMessages_1509
        Me.hScrZoomRatio.pText = apiMessages_494

        Me.TabPage1.Text = apiMessages_1244
        Me.lblSubdivision.Text = apiMessages_325
        Me.tStripInputFont.Text = apiMessages_251
        Me.btnInputUnderline.Text = apiMessages_275
        Me.btnInputExponent.Text = apiMessages_277
        Me.btnInputIndex.Text = apiMessages_278
        Me.btnFielsModify.Text = apiMessages_1511
        Me.btnFieldErase.Text = apiMessages_1512
        Me.btnFieldAdd.Text = apiMessages_1517
        Me.clhTitle.Text = apiMessages_1518
        Me.clhContent.Text = apiMessages_1519


        Me.TabPage2.Text = apiMessages_155
        Me.btnTextLoad.Text = apiMessages_1520
        Me.btnFontSelect.Text = apiMessages_257
        Me.btnTextBackgroundColor.Text = apiMessages_258
        Me.mnuHighlightYellow.Text = apiMessages_259
        Me.mnuHighlightCyan.Text = apiMessages_260
        Me.mnuHighlightLightGreen.Text = apiMessages_261
        Me.mnuHighlightDeepGreen.Text = apiMessages_262
        Me.mnuHighlightOrange.Text = apiMessages_263
        Me.mnuHighlightPink.Text = apiMessages_264
        Me.mnuHighlightRed.Text = apiMessages_265
        Me.mnuHighlightBlue.Text = apiMessages_266
        Me.mnuHighlightCancel.Text = apiMessages_267
        Me.mnuHighlightOther.Text = apiMessages_268
        Me.btnTextColor.Text = apiMessages_269
        Me.mnuSetForeColorBlack.Text = apiMessages_270
        Me.mnuSetForeColorRed.Text = apiMessages_265
        Me.mnuSetForeColorGreen.Text = apiMessages_271
        Me.mnuSetForeColorBlue.Text = apiMessages_266
        Me.mnuSetForeColorOther.Text = apiMessages_268
        Me.btnBold.Text = apiMessages_558
        Me.btnStrike.Text = apiMessages_276
        Me.btnExp.Text = apiMessages_277
        Me.btnIndex.Text = apiMessages_278
        Me.btnJustifyLeft.Text = apiMessages_281
        Me.btnJustifyCenter.Text = apiMessages_280
        Me.btnJustifyRight.Text = apiMessages_279
        Me.btnSearchReplace.Text = apiMessages_300
        Me.btnStatus.Text = apiMessages_1539
        Me.dlgOpenRtfText.Filter = apiMessages_587

        Me.btnInkReset.Text = apiMessages_1521
        Me.btnInkErase.Text = apiMessages_1526
        Me.mnuInkFadeThin.Text = apiMessages_1530
        Me.mnuInkFadeMedium.Text = apiMessages_1531
        Me.mnuInkFadeWide.Text = apiMessages_1532
        Me.mnuInkEraseThin.Text = apiMessages_1544
        Me.mnuInkEraseMedium.Text = apiMessages_1545
        Me.mnuInkEraseWide.Text = apiMessages_1546
        Me.mnuInkRestoreThin.Text = apiMessages_1535
        Me.mnuInkRestoreMedium.Text = apiMessages_1536
        Me.mnuInkRestoreWide.Text = apiMessages_1537
        Me.mnuInkAddThin.Text = apiMessages_1540
        Me.mnuInkAddMedium.Text = apiMessages_1541
        Me.mnuInkAddWide.Text = apiMessages_1542

        Me.mnuInkSetThin.Text = apiMessages_1210
        Me.mnuInkSetMedium.Text = apiMessages_1211
        Me.mnuInkSetWide.Text = apiMessages_1212

        Me.mnuInkRestoreAll.Text = apiMessages_1523
        Me.mnuInkEraseAll.Text = apiMessages_1349

        Me.Text = apiMessages_968
        Me.tslCurrentFunction.Text = apiMessages_1539
        Me.btnSettings.Text = apiMessages_629
        Me.btnInkAdd.Text = apiMessages_1543
        Me.btnInkTrajectory.Text = apiMessages_1538
        Me.lblTitleInkBoundaryColor.Text = apiMessages_744
        Me.lblTitleInkEdgeColor.Text = apiMessages_746
        Me.lblTitleInnerInkColor.Text = apiMessages_743
        Me.lblTitlePaperColor.Text = apiMessages_745
        Me.btnCrop.Text = apiMessages_1533
        Me.mnuNodeAdd.Text = apiMessages_575
        Me.mnuNodeCenter.Text = apiMessages_1597
        Me.mnuStrokeCut.Text = apiMessages_1598
        Me.mnuStrokeLink.Text = apiMessages_1599
        Me.mnuNodeUnselect.Text = apiMessages_1600
        Me.mnuNodeErase.Text = apiMessages_1602
        Me.mnuStrokeDelete.Text = apiMessages_1603
        Me.chkShowInkSkeleton.Text = apiMessages_1596
    End Sub
#End Region
#Region "Visual Form elements"
    Private debug As Boolean = False


    ''' <summary>
    ''' All four colours default to white until ColorSet copies them from the main window.
    ''' </summary>
    Private supportColor As Color = Color.White
    Private inkEdgeColor As Color = Color.White
    Private inkBoundaryColor As Color = Color.White
    Private inkInnerColor As Color = Color.White
#End Region
#Region "Form Resize Management"

    ''' <summary>
    ''' Size 0 uses ITEM_HEIGHT-square toolbar icons and size 1 uses 48x48. Any other value leaves
    ''' the icon scaling as it was.
    ''' </summary>
    Public Sub SkinSet(ByVal thisSize As Integer)

        Select Case thisSize
            Case 0
                Me.tStripMain.ImageScalingSize = New Size(ITEM_HEIGHT, ITEM_HEIGHT)
            Case 1
                Me.tStripMain.ImageScalingSize = New Size(48, 48)
        End Select

    End Sub
#End Region
#Region "Buttons"
    Private Sub btnGraphPick_Click(sender As Object, e As EventArgs) Handles btnGraphPick.Click
        ' Only raises StartSelection; choosing the zone is left to the event's subscribers.
        RaiseEvent StartSelection()
    End Sub
    Private Sub btnGraphMemorize_Click(sender As Object, e As EventArgs) Handles btnGraphMemorize.Click
        ' Memorize is raised before the editing controls are revealed and enabled. The ink and crop
        ' tools are enabled only when it brought an extract (none for a zone drawn beside the image).
        RaiseEvent Memorize()
        Me.hScrInkMix.Visible = True
        Me.rdAutoZoom.Visible = True
        Me.rdManualZoom.Visible = True
        Me.chkShowInkSkeleton.Visible = True
        Me.tabInfo.Visible = True
        ' HasExtract is evaluated again for each button after Memorize has run, so all five tools
        ' follow the extract state Memorize left behind.
        Me.btnInkErase.Enabled = HasExtract()
        Me.btnInkReset.Enabled = HasExtract()
        Me.btnInkAdd.Enabled = HasExtract()
        Me.btnInkTrajectory.Enabled = HasExtract()
        Me.btnCrop.Enabled = HasExtract()
        If rdManualZoom.Checked Then
            Me.hScrZoomRatio.Visible = True
        End If
        ' Runs the status button's handler as if it had been clicked.
        btnStatus_Click(sender, e)

        ' The trajectories are dropped only after the Memorize handlers have run, so an ink
        ' trajectory from an earlier extract is not carried over.
        inkTrajectory = Nothing
        currentInkTrajectory = Nothing
    End Sub
#End Region
    Public Sub ClearExtract()
        Me.pnlExtractView.EraseImage()
        Me.inkTrajectory = Nothing
        Me.currentInkTrajectory = Nothing
        ' The status handler is called with Nothing for both arguments, so it must not depend on
        ' sender or e.
        btnStatus_Click(Nothing, Nothing)
        ' The undo sets of the extract left would apply to the next one.
        UndoClear()

        ' A fresh GraphicExtract replaces the old one before FieldsDisplay, so the field list is
        ' redrawn from an empty extract.
        gExtract = New GraphicExtract
        FieldsDisplay()
    End Sub

#Region "Fields Management"
    ''' <summary>
    ''' Maps a stored field alias to its caption in the current language. Aliases are matched
    ''' exactly as written, including "LITTERAL", and any alias not listed returns an empty string.
    ''' </summary>
    Private Function GetFieldDisplayName(ByVal fieldAlias As String) As String
        Select Case fieldAlias
            Case "LITTERAL"
                Return apiMessages_1460
            Case "LANGUAGE"
                Return apiMessages_2294
            Case "WORD"
                Return apiMessages_1461
            Case "MODERN"
                Return apiMessages_1462
            Case "TRANSLATION"
                Return apiMessages_446
            Case "WRITER"
                Return apiMessages_1463
            Case "PICKED_FROM"
                Return apiMessages_1483
            Case "DOC_DATE"
                Return apiMessages_1055
            Case "PLACE"
                Return apiMessages_1486
            Case "SOURCE_REF"
                Return apiMessages_54
            Case "FOLIO"
                Return apiMessages_55
            Case "VIEW"
                Return apiMessages_56
            Case "DOC_TYPE"
                Return apiMessages_53
            Case "ORIGIN"
                Return apiMessages_58
            Case "PICK_DATE"
                Return apiMessages_303
            Case "GIVEN_BY"
                Return apiMessages_1500
            Case Else
                Return ""
        End Select
    End Function
#End Region
End Class
