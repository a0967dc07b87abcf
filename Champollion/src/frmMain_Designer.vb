Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Private Sub InitializeComponentPart2()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pnlVRuller.SuspendLayout
        Me.SuspendLayout
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImage, Me.mnuTranscription, Me.mnuProject, Me.mnuDisposition, Me.mnuAboutOptions})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.mnuMain.Size = New System.Drawing.Size(1175, 24)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuImage
        '
        Me.mnuImage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolDisplay, Me.mnuMediaSep1, Me.mnuFirstMedia, Me.mnuPreviousMedia, Me.mnuNextMedia, Me.mnuLastMedia, Me.mnuMediaSep2, Me.mnuOpenImage, Me.mnuNewMediaOpen, Me.mnuMediaCompare, Me.mnuMediaSep3, Me.mnuMediaSort, Me.mnuMediaSep4, Me.mnuGraphicPeek, Me.mnuZoomGlassDisplay, Me.mnuCopyFromClipboard, Me.mnuScreenCapture, Me.mnuPDFImport, Me.ToolStripSeparator45, Me.mnuMediaSave, Me.mnuMediaSaveAs, Me.mnuMediaRestore, Me.ToolStripSeparator29, Me.mnuFastNumber, Me.mnuMarkersFormat, Me.mnuInteractivity, Me.ToolStripSeparator46, Me.mnuAutoSetting, Me.mnuSettingsCancel, Me.ToolStripSeparator32, Me.mnuImageExternalEditor, Me.ToolStripSeparator33, Me.mnuMediaPrint})
        Me.mnuImage.Image = My.Resources.Resources.grp_image
        Me.mnuImage.Name = "mnuImage"
        Me.mnuImage.Size = New System.Drawing.Size(68, 20)
        Me.mnuImage.Text = "&Image"
        '
        'mnuToolDisplay
        '
        Me.mnuToolDisplay.Enabled = false
        Me.mnuToolDisplay.Image = My.Resources.Resources.grp_wrench
        Me.mnuToolDisplay.Name = "mnuToolDisplay"
        Me.mnuToolDisplay.Size = New System.Drawing.Size(240, 22)
        Me.mnuToolDisplay.Text = "Afficher la boîte à outils"
        Me.mnuToolDisplay.Visible = false
        '
        'mnuMediaSep1
        '
        Me.mnuMediaSep1.Name = "mnuMediaSep1"
        Me.mnuMediaSep1.Size = New System.Drawing.Size(237, 6)
        Me.mnuMediaSep1.Visible = false
        '
        'mnuFirstMedia
        '
        Me.mnuFirstMedia.Enabled = false
        Me.mnuFirstMedia.Image = My.Resources.Resources.grp_navigate_beginning
        Me.mnuFirstMedia.Name = "mnuFirstMedia"
        Me.mnuFirstMedia.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Control)  _
            Or System.Windows.Forms.Keys.Home), System.Windows.Forms.Keys)
        Me.mnuFirstMedia.Size = New System.Drawing.Size(240, 22)
        Me.mnuFirstMedia.Text = "Premier média"
        '
        'mnuPreviousMedia
        '
        Me.mnuPreviousMedia.Enabled = false
        Me.mnuPreviousMedia.Image = My.Resources.Resources.grp_navigate_left
        Me.mnuPreviousMedia.Name = "mnuPreviousMedia"
        Me.mnuPreviousMedia.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Left), System.Windows.Forms.Keys)
        Me.mnuPreviousMedia.Size = New System.Drawing.Size(240, 22)
        Me.mnuPreviousMedia.Text = "Média précédent"
        '
        'mnuNextMedia
        '
        Me.mnuNextMedia.Enabled = false
        Me.mnuNextMedia.Image = My.Resources.Resources.grp_navigate_right
        Me.mnuNextMedia.Name = "mnuNextMedia"
        Me.mnuNextMedia.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Right), System.Windows.Forms.Keys)
        Me.mnuNextMedia.Size = New System.Drawing.Size(240, 22)
        Me.mnuNextMedia.Text = "Média suivant"
        '
        'mnuLastMedia
        '
        Me.mnuLastMedia.Enabled = false
        Me.mnuLastMedia.Image = My.Resources.Resources.grp_navigate_end
        Me.mnuLastMedia.Name = "mnuLastMedia"
        Me.mnuLastMedia.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Control)  _
            Or System.Windows.Forms.Keys.[End]), System.Windows.Forms.Keys)
        Me.mnuLastMedia.Size = New System.Drawing.Size(240, 22)
        Me.mnuLastMedia.Text = "Dernier média"
        '
        'mnuMediaSep2
        '
        Me.mnuMediaSep2.Name = "mnuMediaSep2"
        Me.mnuMediaSep2.Size = New System.Drawing.Size(237, 6)
        Me.mnuMediaSep2.Visible = false
        '
        'mnuOpenImage
        '
        Me.mnuOpenImage.Image = My.Resources.Resources.grp_folder_out
        Me.mnuOpenImage.Name = "mnuOpenImage"
        Me.mnuOpenImage.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Control)  _
            Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpenImage.Size = New System.Drawing.Size(240, 22)
        Me.mnuOpenImage.Text = "Ouvrir une image"
        '
        'mnuNewMediaOpen
        '
        Me.mnuNewMediaOpen.Image = My.Resources.Resources.grp_folder_out
        Me.mnuNewMediaOpen.Name = "mnuNewMediaOpen"
        Me.mnuNewMediaOpen.Size = New System.Drawing.Size(240, 22)
        Me.mnuNewMediaOpen.Text = "Ouvrir une image récente"
        '
        'mnuMediaCompare
        '
        Me.mnuMediaCompare.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMediaCompareHorizontal, Me.mnuMediaCompareVertical, Me.mnuMediaSingleView})
        Me.mnuMediaCompare.Enabled = false
        Me.mnuMediaCompare.Image = My.Resources.Resources.grp_pict_compare
        Me.mnuMediaCompare.Name = "mnuMediaCompare"
        Me.mnuMediaCompare.Size = New System.Drawing.Size(240, 22)
        Me.mnuMediaCompare.Text = "Comparaison"
        '
        'mnuMediaCompareHorizontal
        '
        Me.mnuMediaCompareHorizontal.Image = My.Resources.Resources.grp_window_split_ver
        Me.mnuMediaCompareHorizontal.Name = "mnuMediaCompareHorizontal"
        Me.mnuMediaCompareHorizontal.Size = New System.Drawing.Size(163, 22)
        Me.mnuMediaCompareHorizontal.Text = "Horizontalement"
        '
        'mnuMediaCompareVertical
        '
        Me.mnuMediaCompareVertical.Image = My.Resources.Resources.grp_window_split_hor
        Me.mnuMediaCompareVertical.Name = "mnuMediaCompareVertical"
        Me.mnuMediaCompareVertical.Size = New System.Drawing.Size(163, 22)
        Me.mnuMediaCompareVertical.Text = "Verticalement"
        '
        'mnuMediaSingleView
        '
        Me.mnuMediaSingleView.Checked = true
        Me.mnuMediaSingleView.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMediaSingleView.Name = "mnuMediaSingleView"
        Me.mnuMediaSingleView.Size = New System.Drawing.Size(163, 22)
        Me.mnuMediaSingleView.Text = "Affichage simple"
        '
        'mnuMediaSep3
        '
        Me.mnuMediaSep3.Name = "mnuMediaSep3"
        Me.mnuMediaSep3.Size = New System.Drawing.Size(237, 6)
        '
        'mnuMediaSort
        '
        Me.mnuMediaSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMediaSortByName, Me.mnuMediaSortByDate, Me.mnuMediaSortByType, Me.mnuMediaSortBySize, Me.ToolStripSeparator34, Me.mnuMediaList})
        Me.mnuMediaSort.Enabled = false
        Me.mnuMediaSort.Image = My.Resources.Resources.grp_sort_descending
        Me.mnuMediaSort.Name = "mnuMediaSort"
        Me.mnuMediaSort.Size = New System.Drawing.Size(240, 22)
        Me.mnuMediaSort.Text = "Trier les médias..."
        '
        'mnuMediaSortByName
        '
        Me.mnuMediaSortByName.Enabled = false
        Me.mnuMediaSortByName.Name = "mnuMediaSortByName"
        Me.mnuMediaSortByName.Size = New System.Drawing.Size(160, 22)
        Me.mnuMediaSortByName.Text = "Par nom"
        '
        'mnuMediaSortByDate
        '
        Me.mnuMediaSortByDate.Enabled = false
        Me.mnuMediaSortByDate.Name = "mnuMediaSortByDate"
        Me.mnuMediaSortByDate.Size = New System.Drawing.Size(160, 22)
        Me.mnuMediaSortByDate.Text = "Par date"
        '
        'mnuMediaSortByType
        '
        Me.mnuMediaSortByType.Enabled = false
        Me.mnuMediaSortByType.Name = "mnuMediaSortByType"
        Me.mnuMediaSortByType.Size = New System.Drawing.Size(160, 22)
        Me.mnuMediaSortByType.Text = "Par type"
        '
        'mnuMediaSortBySize
        '
        Me.mnuMediaSortBySize.Enabled = false
        Me.mnuMediaSortBySize.Name = "mnuMediaSortBySize"
        Me.mnuMediaSortBySize.Size = New System.Drawing.Size(160, 22)
        Me.mnuMediaSortBySize.Text = "Par taille"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(157, 6)
        '
        'mnuMediaList
        '
        Me.mnuMediaList.Name = "mnuMediaList"
        Me.mnuMediaList.Size = New System.Drawing.Size(160, 22)
        Me.mnuMediaList.Text = "Liste des médias"
        '
        'mnuMediaSep4
        '
        Me.mnuMediaSep4.Name = "mnuMediaSep4"
        Me.mnuMediaSep4.Size = New System.Drawing.Size(237, 6)
        '
        'mnuGraphicPeek
        '
        Me.mnuGraphicPeek.Enabled = false
        Me.mnuGraphicPeek.Image = My.Resources.Resources.grp_graphPick
        Me.mnuGraphicPeek.Name = "mnuGraphicPeek"
        Me.mnuGraphicPeek.Size = New System.Drawing.Size(240, 22)
        Me.mnuGraphicPeek.Text = "Exporter un extrait"
        '
        'mnuZoomGlassDisplay
        '
        Me.mnuZoomGlassDisplay.Enabled = false
        Me.mnuZoomGlassDisplay.Image = My.Resources.Resources.grp_image_zoomglass
        Me.mnuZoomGlassDisplay.Name = "mnuZoomGlassDisplay"
        Me.mnuZoomGlassDisplay.Size = New System.Drawing.Size(240, 22)
        Me.mnuZoomGlassDisplay.Text = "Afficher la loupe"
        '
        'mnuCopyFromClipboard
        '
        Me.mnuCopyFromClipboard.Enabled = false
        Me.mnuCopyFromClipboard.Image = My.Resources.Resources.grp_ScreenCaptureMulti
        Me.mnuCopyFromClipboard.Name = "mnuCopyFromClipboard"
        Me.mnuCopyFromClipboard.Size = New System.Drawing.Size(240, 22)
        Me.mnuCopyFromClipboard.Text = "Capture d'écran"
        '
        'mnuScreenCapture
        '
        Me.mnuScreenCapture.Image = My.Resources.Resources.grp_ScreenCaptureMulti
        Me.mnuScreenCapture.Name = "mnuScreenCapture"
        Me.mnuScreenCapture.Size = New System.Drawing.Size(240, 22)
        Me.mnuScreenCapture.Text = "Acquisition d'images"
        '
        'mnuPDFImport
        '
        Me.mnuPDFImport.Image = My.Resources.Resources.grp_pdfimport
        Me.mnuPDFImport.Name = "mnuPDFImport"
        Me.mnuPDFImport.Size = New System.Drawing.Size(240, 22)
        Me.mnuPDFImport.Text = "Importer des documents PDF"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(237, 6)
        '
        'mnuMediaSave
        '
        Me.mnuMediaSave.Enabled = false
        Me.mnuMediaSave.Image = My.Resources.Resources.grp_disk_blue
        Me.mnuMediaSave.Name = "mnuMediaSave"
        Me.mnuMediaSave.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Control)  _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuMediaSave.Size = New System.Drawing.Size(240, 22)
        Me.mnuMediaSave.Text = "Enregistrer"
        '
        'mnuMediaSaveAs
        '
        Me.mnuMediaSaveAs.Enabled = false
        Me.mnuMediaSaveAs.Image = My.Resources.Resources.grp_save_as
        Me.mnuMediaSaveAs.Name = "mnuMediaSaveAs"
        Me.mnuMediaSaveAs.Size = New System.Drawing.Size(240, 22)
        Me.mnuMediaSaveAs.Text = "Enregistrer sous..."
        '
        'mnuMediaRestore
        '
        Me.mnuMediaRestore.Enabled = false
        Me.mnuMediaRestore.Image = My.Resources.Resources.grp_document_exchange
        Me.mnuMediaRestore.Name = "mnuMediaRestore"
        Me.mnuMediaRestore.Size = New System.Drawing.Size(240, 22)
        Me.mnuMediaRestore.Text = "Restaurer"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(237, 6)
        '
        'mnuFastNumber
        '
        Me.mnuFastNumber.Enabled = false
        Me.mnuFastNumber.Image = My.Resources.Resources.grp_element_new_after
        Me.mnuFastNumber.Name = "mnuFastNumber"
        Me.mnuFastNumber.Size = New System.Drawing.Size(240, 22)
        Me.mnuFastNumber.Text = "Numérotation rapide"
        '
        'mnuMarkersFormat
        '
        Me.mnuMarkersFormat.Enabled = false
        Me.mnuMarkersFormat.Image = My.Resources.Resources.grp_element
        Me.mnuMarkersFormat.Name = "mnuMarkersFormat"
        Me.mnuMarkersFormat.Size = New System.Drawing.Size(240, 22)
        Me.mnuMarkersFormat.Text = "Repères..."
        '
        'mnuInteractivity
        '
        Me.mnuInteractivity.Enabled = false
        Me.mnuInteractivity.Image = My.Resources.Resources.grp_interactivity
        Me.mnuInteractivity.Name = "mnuInteractivity"
        Me.mnuInteractivity.Size = New System.Drawing.Size(240, 22)
        Me.mnuInteractivity.Text = "Interaction avec le texte"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(237, 6)
        '
        'mnuAutoSetting
        '
        Me.mnuAutoSetting.Enabled = false
        Me.mnuAutoSetting.Image = My.Resources.Resources.grp_lightbulb_on
        Me.mnuAutoSetting.Name = "mnuAutoSetting"
        Me.mnuAutoSetting.Size = New System.Drawing.Size(240, 22)
        Me.mnuAutoSetting.Text = "Exposition automatique"
        '
        'mnuSettingsCancel
        '
        Me.mnuSettingsCancel.Enabled = false
        Me.mnuSettingsCancel.Image = My.Resources.Resources.grp_lightbulb
        Me.mnuSettingsCancel.Name = "mnuSettingsCancel"
        Me.mnuSettingsCancel.Size = New System.Drawing.Size(240, 22)
        Me.mnuSettingsCancel.Text = "Annuler tous les réglages"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(237, 6)
        '
        'mnuImageExternalEditor
        '
        Me.mnuImageExternalEditor.Enabled = false
        Me.mnuImageExternalEditor.Image = My.Resources.Resources.grp_pens
        Me.mnuImageExternalEditor.Name = "mnuImageExternalEditor"
        Me.mnuImageExternalEditor.Size = New System.Drawing.Size(240, 22)
        Me.mnuImageExternalEditor.Text = "Utiliser un éditeur externe"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(237, 6)
        '
        'mnuMediaPrint
        '
        Me.mnuMediaPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMediaPageSetup, Me.mnuMediaPrintPreview, Me.mnuMediaPrintPrint})
        Me.mnuMediaPrint.Image = My.Resources.Resources.grp_printer
        Me.mnuMediaPrint.Name = "mnuMediaPrint"
        Me.mnuMediaPrint.Size = New System.Drawing.Size(240, 22)
        Me.mnuMediaPrint.Text = "Imprimer"
        '
        'mnuMediaPageSetup
        '
        Me.mnuMediaPageSetup.Image = My.Resources.Resources.grp_page_setup
        Me.mnuMediaPageSetup.Name = "mnuMediaPageSetup"
        Me.mnuMediaPageSetup.Size = New System.Drawing.Size(205, 22)
        Me.mnuMediaPageSetup.Text = "Mise en page"
        '
        'mnuMediaPrintPreview
        '
        Me.mnuMediaPrintPreview.Enabled = false
        Me.mnuMediaPrintPreview.Image = My.Resources.Resources.grp_preview_2x2
        Me.mnuMediaPrintPreview.Name = "mnuMediaPrintPreview"
        Me.mnuMediaPrintPreview.Size = New System.Drawing.Size(205, 22)
        Me.mnuMediaPrintPreview.Text = "Aperçu avant impression"
        '
        'mnuMediaPrintPrint
        '
        Me.mnuMediaPrintPrint.Enabled = false
        Me.mnuMediaPrintPrint.Image = My.Resources.Resources.grp_printer
        Me.mnuMediaPrintPrint.Name = "mnuMediaPrintPrint"
        Me.mnuMediaPrintPrint.Size = New System.Drawing.Size(205, 22)
        Me.mnuMediaPrintPrint.Text = "Imprimer"
        '
        'mnuTranscription
        '
        Me.mnuTranscription.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTranscriptionNew, Me.mnuTranscriptionOpen, Me.mnuTranscriptionSave, Me.mnuTranscriptionSaveAs, Me.mnuOpenAssociatedImage, Me.ToolStripSeparator13, Me.mnuTextShowVRuller, Me.mnuTextSectionBreak, Me.mnuTranscriptionFont, Me.ToolStripSeparator10, Me.mnuTextSearch, Me.mnuTextList, Me.ToolStripSeparator24, Me.mnuShowLinks, Me.mnuHideLinks, Me.mnuSepLinks, Me.mnuTranscriptionPrint, Me.ToolStripSeparator31, Me.mnuTranscriptionExternalEditor})
        Me.mnuTranscription.Image = My.Resources.Resources.grp_document_new
        Me.mnuTranscription.Name = "mnuTranscription"
        Me.mnuTranscription.Size = New System.Drawing.Size(103, 20)
        Me.mnuTranscription.Text = "&Transcription"
        '
        'mnuTranscriptionNew
        '
        Me.mnuTranscriptionNew.Image = My.Resources.Resources.grp_document_new
        Me.mnuTranscriptionNew.Name = "mnuTranscriptionNew"
        Me.mnuTranscriptionNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuTranscriptionNew.Size = New System.Drawing.Size(304, 22)
        Me.mnuTranscriptionNew.Text = "Nouvelle transcription"
        '
        'mnuTranscriptionOpen
        '
        Me.mnuTranscriptionOpen.Image = My.Resources.Resources.grp_folder_out
        Me.mnuTranscriptionOpen.Name = "mnuTranscriptionOpen"
        Me.mnuTranscriptionOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuTranscriptionOpen.Size = New System.Drawing.Size(304, 22)
        Me.mnuTranscriptionOpen.Text = "Ouvrir une transcription"
        '
        'mnuTranscriptionSave
        '
        Me.mnuTranscriptionSave.Image = My.Resources.Resources.grp_disk_blue
        Me.mnuTranscriptionSave.Name = "mnuTranscriptionSave"
        Me.mnuTranscriptionSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuTranscriptionSave.Size = New System.Drawing.Size(304, 22)
        Me.mnuTranscriptionSave.Text = "Enregistrer la transcription"
        '
        'mnuTranscriptionSaveAs
        '
        Me.mnuTranscriptionSaveAs.Image = My.Resources.Resources.grp_save_as
        Me.mnuTranscriptionSaveAs.Name = "mnuTranscriptionSaveAs"
        Me.mnuTranscriptionSaveAs.Size = New System.Drawing.Size(304, 22)
        Me.mnuTranscriptionSaveAs.Text = "Enregistrer sous..."
        '
        'mnuOpenAssociatedImage
        '
        Me.mnuOpenAssociatedImage.Enabled = false
        Me.mnuOpenAssociatedImage.Image = My.Resources.Resources.grp_image_add
        Me.mnuOpenAssociatedImage.Name = "mnuOpenAssociatedImage"
        Me.mnuOpenAssociatedImage.Size = New System.Drawing.Size(304, 22)
        Me.mnuOpenAssociatedImage.Text = "Ouvrir l'image associée à cette transcription"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(301, 6)
        '
        'mnuTextShowVRuller
        '
        Me.mnuTextShowVRuller.Image = My.Resources.Resources.grp_linecount
        Me.mnuTextShowVRuller.Name = "mnuTextShowVRuller"
        Me.mnuTextShowVRuller.Size = New System.Drawing.Size(304, 22)
        Me.mnuTextShowVRuller.Text = "Numérotation des lignes"
        '
        'mnuTextSectionBreak
        '
        Me.mnuTextSectionBreak.Image = My.Resources.Resources.grp_page_break
        Me.mnuTextSectionBreak.Name = "mnuTextSectionBreak"
        Me.mnuTextSectionBreak.Size = New System.Drawing.Size(304, 22)
        Me.mnuTextSectionBreak.Text = "Saut de section"
        '
        'mnuTranscriptionFont
        '
        Me.mnuTranscriptionFont.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTranscriptionFontSelect, Me.mnuTranscriptionFontColor, Me.mnuTextBackColor, Me.ToolStripSeparator14, Me.mnuTranscriptionBold, Me.mnuTranscriptionItalic, Me.mnuTranscriptionUnderline, Me.mnuTranscriptionStrikeOut, Me.mnuTranscriptionExponent, Me.mnuTranscriptionIndex, Me.ToolStripSeparator15, Me.mnuTranscriptionJustifyLeft, Me.mnuTranscriptionJustifyCenter, Me.mnuTranscriptionJustifyRight})
        Me.mnuTranscriptionFont.Image = My.Resources.Resources.grp_font
        Me.mnuTranscriptionFont.Name = "mnuTranscriptionFont"
        Me.mnuTranscriptionFont.Size = New System.Drawing.Size(304, 22)
        Me.mnuTranscriptionFont.Text = "Format du texte"
        '
        'mnuTranscriptionFontSelect
        '
        Me.mnuTranscriptionFontSelect.Image = My.Resources.Resources.grp_font
        Me.mnuTranscriptionFontSelect.Name = "mnuTranscriptionFontSelect"
        Me.mnuTranscriptionFontSelect.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionFontSelect.Text = "Police de caractères"
        '
        'mnuTranscriptionFontColor
        '
        Me.mnuTranscriptionFontColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTextForeColorBlack, Me.mnuTextForeColorBlue, Me.mnuTextForeColorRed, Me.mnuTextForeColorGreen, Me.ToolStripSeparator48, Me.mnuTextForeColorOther})
        Me.mnuTranscriptionFontColor.Image = My.Resources.Resources.grp_palette_text
        Me.mnuTranscriptionFontColor.Name = "mnuTranscriptionFontColor"
        Me.mnuTranscriptionFontColor.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionFontColor.Text = "Couleur du texte"
        '
        'mnuTextForeColorBlack
        '
        Me.mnuTextForeColorBlack.Image = My.Resources.Resources.grp_letter_black
        Me.mnuTextForeColorBlack.Name = "mnuTextForeColorBlack"
        Me.mnuTextForeColorBlack.Size = New System.Drawing.Size(165, 22)
        Me.mnuTextForeColorBlack.Text = "Noir"
        '
        'mnuTextForeColorBlue
        '
        Me.mnuTextForeColorBlue.Image = My.Resources.Resources.grp_letter_blue
        Me.mnuTextForeColorBlue.Name = "mnuTextForeColorBlue"
        Me.mnuTextForeColorBlue.Size = New System.Drawing.Size(165, 22)
        Me.mnuTextForeColorBlue.Text = "Bleu"
        '
        'mnuTextForeColorRed
        '
        Me.mnuTextForeColorRed.Image = My.Resources.Resources.grp_letter_red
        Me.mnuTextForeColorRed.Name = "mnuTextForeColorRed"
        Me.mnuTextForeColorRed.Size = New System.Drawing.Size(165, 22)
        Me.mnuTextForeColorRed.Text = "Rouge"
        '
        'mnuTextForeColorGreen
        '
        Me.mnuTextForeColorGreen.Image = My.Resources.Resources.grp_letter_green
        Me.mnuTextForeColorGreen.Name = "mnuTextForeColorGreen"
        Me.mnuTextForeColorGreen.Size = New System.Drawing.Size(165, 22)
        Me.mnuTextForeColorGreen.Text = "Vert"
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New System.Drawing.Size(162, 6)
        '
        'mnuTextForeColorOther
        '
        Me.mnuTextForeColorOther.Image = My.Resources.Resources.grp_palette_text
        Me.mnuTextForeColorOther.Name = "mnuTextForeColorOther"
        Me.mnuTextForeColorOther.Size = New System.Drawing.Size(165, 22)
        Me.mnuTextForeColorOther.Text = "Autres couleurs..."
        '
        'mnuTextBackColor
        '
        Me.mnuTextBackColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTextBackColorYellow, Me.mnuTextBackColorCyan, Me.mnuTextBackColorLightGreen, Me.mnuTextBackColorDeepGreen, Me.mnuTextBackColorOrange, Me.mnuTextBackColorRed, Me.mnuTextBackColorPink, Me.mnuTextBackColorBlue, Me.ToolStripSeparator49, Me.mnuTextBackColorOther, Me.ToolStripSeparator50, Me.mnuTextBackColorCancel})
        Me.mnuTextBackColor.Image = My.Resources.Resources.grp_text_rich_colored
        Me.mnuTextBackColor.Name = "mnuTextBackColor"
        Me.mnuTextBackColor.Size = New System.Drawing.Size(178, 22)
        Me.mnuTextBackColor.Text = "Surligner"
        '
        'mnuTextBackColorYellow
        '
        Me.mnuTextBackColorYellow.Image = My.Resources.Resources.grp_highlight_yellow
        Me.mnuTextBackColorYellow.Name = "mnuTextBackColorYellow"
        Me.mnuTextBackColorYellow.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextBackColorYellow.Text = "Jaune"
        '
        'mnuTextBackColorCyan
        '
        Me.mnuTextBackColorCyan.Image = My.Resources.Resources.grp_highlight_cyan
        Me.mnuTextBackColorCyan.Name = "mnuTextBackColorCyan"
        Me.mnuTextBackColorCyan.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextBackColorCyan.Text = "Cyan"
        '
        'mnuTextBackColorLightGreen
        '
        Me.mnuTextBackColorLightGreen.Image = My.Resources.Resources.grp_highlight_lightgreen
        Me.mnuTextBackColorLightGreen.Name = "mnuTextBackColorLightGreen"
        Me.mnuTextBackColorLightGreen.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextBackColorLightGreen.Text = "Vert clair"
        '
        'mnuTextBackColorDeepGreen
        '
        Me.mnuTextBackColorDeepGreen.Image = My.Resources.Resources.grp_highlight_deepgreen
        Me.mnuTextBackColorDeepGreen.Name = "mnuTextBackColorDeepGreen"
        Me.mnuTextBackColorDeepGreen.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextBackColorDeepGreen.Text = "Vert Foncé"
        '
        'mnuTextBackColorOrange
        '
        Me.mnuTextBackColorOrange.Image = My.Resources.Resources.grp_highlight_orange
        Me.mnuTextBackColorOrange.Name = "mnuTextBackColorOrange"
        Me.mnuTextBackColorOrange.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextBackColorOrange.Text = "Orange"
        '
        'mnuTextBackColorRed
        '
        Me.mnuTextBackColorRed.Image = My.Resources.Resources.grp_highlight_red
        Me.mnuTextBackColorRed.Name = "mnuTextBackColorRed"
        Me.mnuTextBackColorRed.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextBackColorRed.Text = "Rouge"
        '
        'mnuTextBackColorPink
        '
        Me.mnuTextBackColorPink.Image = My.Resources.Resources.grp_highlight_pink
        Me.mnuTextBackColorPink.Name = "mnuTextBackColorPink"
        Me.mnuTextBackColorPink.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextBackColorPink.Text = "Rose"
        '
        'mnuTextBackColorBlue
        '
        Me.mnuTextBackColorBlue.Image = My.Resources.Resources.grp_highlight_blue
        Me.mnuTextBackColorBlue.Name = "mnuTextBackColorBlue"
        Me.mnuTextBackColorBlue.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextBackColorBlue.Text = "Bleu"
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        Me.ToolStripSeparator49.Size = New System.Drawing.Size(199, 6)
        '
        'mnuTextBackColorOther
        '
        Me.mnuTextBackColorOther.Name = "mnuTextBackColorOther"
        Me.mnuTextBackColorOther.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextBackColorOther.Text = "Autres couleurs..."
        '
        'ToolStripSeparator50
        '
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        Me.ToolStripSeparator50.Size = New System.Drawing.Size(199, 6)
        '
        'mnuTextBackColorCancel
        '
        Me.mnuTextBackColorCancel.Name = "mnuTextBackColorCancel"
        Me.mnuTextBackColorCancel.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextBackColorCancel.Text = "Supprimer le  surlignage"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(175, 6)
        '
        'mnuTranscriptionBold
        '
        Me.mnuTranscriptionBold.Image = My.Resources.Resources.grp_text_bold
        Me.mnuTranscriptionBold.Name = "mnuTranscriptionBold"
        Me.mnuTranscriptionBold.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuTranscriptionBold.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionBold.Text = "Gras"
        '
        'mnuTranscriptionItalic
        '
        Me.mnuTranscriptionItalic.Image = My.Resources.Resources.grp_text_italics
        Me.mnuTranscriptionItalic.Name = "mnuTranscriptionItalic"
        Me.mnuTranscriptionItalic.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuTranscriptionItalic.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionItalic.Text = "Italique"
        '
        'mnuTranscriptionUnderline
        '
        Me.mnuTranscriptionUnderline.Image = My.Resources.Resources.grp_text_underlined
        Me.mnuTranscriptionUnderline.Name = "mnuTranscriptionUnderline"
        Me.mnuTranscriptionUnderline.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuTranscriptionUnderline.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionUnderline.Text = "Souligné"
        '
        'mnuTranscriptionStrikeOut
        '
        Me.mnuTranscriptionStrikeOut.Image = My.Resources.Resources.grp_text_strike
        Me.mnuTranscriptionStrikeOut.Name = "mnuTranscriptionStrikeOut"
        Me.mnuTranscriptionStrikeOut.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionStrikeOut.Text = "Barré"
        '
        'mnuTranscriptionExponent
        '
        Me.mnuTranscriptionExponent.Image = My.Resources.Resources.grp_text_exponent
        Me.mnuTranscriptionExponent.Name = "mnuTranscriptionExponent"
        Me.mnuTranscriptionExponent.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionExponent.Text = "Exposant"
        '
        'mnuTranscriptionIndex
        '
        Me.mnuTranscriptionIndex.Image = My.Resources.Resources.grp_text_index
        Me.mnuTranscriptionIndex.Name = "mnuTranscriptionIndex"
        Me.mnuTranscriptionIndex.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionIndex.Text = "Indice"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(175, 6)
        '
        'mnuTranscriptionJustifyLeft
        '
        Me.mnuTranscriptionJustifyLeft.Image = My.Resources.Resources.grp_text_align_left
        Me.mnuTranscriptionJustifyLeft.Name = "mnuTranscriptionJustifyLeft"
        Me.mnuTranscriptionJustifyLeft.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionJustifyLeft.Text = "Aligner à gauche"
        '
        'mnuTranscriptionJustifyCenter
        '
        Me.mnuTranscriptionJustifyCenter.Image = My.Resources.Resources.grp_text_align_center
        Me.mnuTranscriptionJustifyCenter.Name = "mnuTranscriptionJustifyCenter"
        Me.mnuTranscriptionJustifyCenter.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionJustifyCenter.Text = "Centrer"
        '
        'mnuTranscriptionJustifyRight
        '
        Me.mnuTranscriptionJustifyRight.Image = My.Resources.Resources.grp_text_align_right
        Me.mnuTranscriptionJustifyRight.Name = "mnuTranscriptionJustifyRight"
        Me.mnuTranscriptionJustifyRight.Size = New System.Drawing.Size(178, 22)
        Me.mnuTranscriptionJustifyRight.Text = "Aligner à droite"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(301, 6)
        '
        'mnuTextSearch
        '
        Me.mnuTextSearch.Image = My.Resources.Resources.grp_text_find
        Me.mnuTextSearch.Name = "mnuTextSearch"
        Me.mnuTextSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuTextSearch.Size = New System.Drawing.Size(304, 22)
        Me.mnuTextSearch.Text = "Rechercher dans le texte"
        '
        'mnuTextList
        '
        Me.mnuTextList.Image = My.Resources.Resources.grp_text_list
        Me.mnuTextList.Name = "mnuTextList"
        Me.mnuTextList.Size = New System.Drawing.Size(304, 22)
        Me.mnuTextList.Text = "Rechercher une transcription"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(301, 6)
        '
        'mnuShowLinks
        '
        Me.mnuShowLinks.Image = My.Resources.Resources.grp_lock
        Me.mnuShowLinks.Name = "mnuShowLinks"
        Me.mnuShowLinks.Size = New System.Drawing.Size(304, 22)
        Me.mnuShowLinks.Text = "Faire défiler l'image avec le curseur"
        Me.mnuShowLinks.Visible = false
        '
        'mnuHideLinks
        '
        Me.mnuHideLinks.Image = My.Resources.Resources.grp_textimageunlink
        Me.mnuHideLinks.Name = "mnuHideLinks"
        Me.mnuHideLinks.Size = New System.Drawing.Size(304, 22)
        Me.mnuHideLinks.Text = "Ne plus faire défiler l'image avec le curseur"
        Me.mnuHideLinks.Visible = false
        '
        'mnuSepLinks
        '
        Me.mnuSepLinks.Name = "mnuSepLinks"
        Me.mnuSepLinks.Size = New System.Drawing.Size(301, 6)
        Me.mnuSepLinks.Visible = false
        '
        'mnuTranscriptionPrint
        '
        Me.mnuTranscriptionPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTranscriptionPageSetup, Me.mnuTranscriptionPrintPreview, Me.mnuTranscriptionPrintPrint})
        Me.mnuTranscriptionPrint.Image = My.Resources.Resources.grp_printer
        Me.mnuTranscriptionPrint.Name = "mnuTranscriptionPrint"
        Me.mnuTranscriptionPrint.Size = New System.Drawing.Size(304, 22)
        Me.mnuTranscriptionPrint.Text = "Imprimer"
        '
        'mnuTranscriptionPageSetup
        '
        Me.mnuTranscriptionPageSetup.Image = My.Resources.Resources.grp_page_setup
        Me.mnuTranscriptionPageSetup.Name = "mnuTranscriptionPageSetup"
        Me.mnuTranscriptionPageSetup.Size = New System.Drawing.Size(205, 22)
        Me.mnuTranscriptionPageSetup.Text = "Mise en page "
        '
        'mnuTranscriptionPrintPreview
        '
        Me.mnuTranscriptionPrintPreview.Image = My.Resources.Resources.grp_preview_2x2
        Me.mnuTranscriptionPrintPreview.Name = "mnuTranscriptionPrintPreview"
        Me.mnuTranscriptionPrintPreview.Size = New System.Drawing.Size(205, 22)
        Me.mnuTranscriptionPrintPreview.Text = "Aperçu avant impression"
        '
        'mnuTranscriptionPrintPrint
        '
        Me.mnuTranscriptionPrintPrint.Image = My.Resources.Resources.grp_printer
        Me.mnuTranscriptionPrintPrint.Name = "mnuTranscriptionPrintPrint"
        Me.mnuTranscriptionPrintPrint.Size = New System.Drawing.Size(205, 22)
        Me.mnuTranscriptionPrintPrint.Text = "Imprimer"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(301, 6)
        '
        'mnuTranscriptionExternalEditor
        '
        Me.mnuTranscriptionExternalEditor.Image = My.Resources.Resources.grp_document_out
        Me.mnuTranscriptionExternalEditor.Name = "mnuTranscriptionExternalEditor"
        Me.mnuTranscriptionExternalEditor.Size = New System.Drawing.Size(304, 22)
        Me.mnuTranscriptionExternalEditor.Text = "Utiliser un éditeur externe"
        '
        'mnuProject
        '
        Me.mnuProject.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProjectImport, Me.mnuProjectExport, Me.mnuProjectList, Me.ToolStripSeparator47, Me.mnuDocInfo})
        Me.mnuProject.Image = My.Resources.Resources.grp_textimage_add
        Me.mnuProject.Name = "mnuProject"
        Me.mnuProject.Size = New System.Drawing.Size(66, 20)
        Me.mnuProject.Text = "Projet"
        '
        'mnuProjectImport
        '
        Me.mnuProjectImport.Image = My.Resources.Resources.grp_textimage_add
        Me.mnuProjectImport.Name = "mnuProjectImport"
        Me.mnuProjectImport.Size = New System.Drawing.Size(184, 22)
        Me.mnuProjectImport.Text = "Importer un projet"
        '
        'mnuProjectExport
        '
        Me.mnuProjectExport.Image = My.Resources.Resources.grp_textimage_export
        Me.mnuProjectExport.Name = "mnuProjectExport"
        Me.mnuProjectExport.Size = New System.Drawing.Size(184, 22)
        Me.mnuProjectExport.Text = "Exporter un projet"
        '
        'mnuProjectList
        '
        Me.mnuProjectList.Image = My.Resources.Resources.grp_text_list
        Me.mnuProjectList.Name = "mnuProjectList"
        Me.mnuProjectList.Size = New System.Drawing.Size(184, 22)
        Me.mnuProjectList.Text = "Rechercher un projet"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New System.Drawing.Size(181, 6)
        '
        'mnuDocInfo
        '
        Me.mnuDocInfo.Enabled = false
        Me.mnuDocInfo.Image = My.Resources.Resources.grp_document_info
        Me.mnuDocInfo.Name = "mnuDocInfo"
        Me.mnuDocInfo.Size = New System.Drawing.Size(184, 22)
        Me.mnuDocInfo.Text = "Renseigner le projet"
        '
        'mnuDisposition
        '
        Me.mnuDisposition.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDispositionHorizontal, Me.mnuDispositionVertical, Me.ToolStripSeparator7, Me.mnuShowToolBox, Me.mnuLayoutOptions})
        Me.mnuDisposition.Image = My.Resources.Resources.grp_window_split_ver
        Me.mnuDisposition.Name = "mnuDisposition"
        Me.mnuDisposition.Size = New System.Drawing.Size(94, 20)
        Me.mnuDisposition.Text = "&Disposition"
        '
        'mnuDispositionHorizontal
        '
        Me.mnuDispositionHorizontal.Checked = true
        Me.mnuDispositionHorizontal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuDispositionHorizontal.Image = My.Resources.Resources.grp_window_split_ver
        Me.mnuDispositionHorizontal.Name = "mnuDispositionHorizontal"
        Me.mnuDispositionHorizontal.Size = New System.Drawing.Size(163, 22)
        Me.mnuDispositionHorizontal.Text = "&Horizontalement"
        '
        'mnuDispositionVertical
        '
        Me.mnuDispositionVertical.Image = My.Resources.Resources.grp_window_split_hor
        Me.mnuDispositionVertical.Name = "mnuDispositionVertical"
        Me.mnuDispositionVertical.Size = New System.Drawing.Size(163, 22)
        Me.mnuDispositionVertical.Text = "&Verticalement"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(160, 6)
        '
        'mnuShowToolBox
        '
        Me.mnuShowToolBox.Enabled = false
        Me.mnuShowToolBox.Image = My.Resources.Resources.grp_wrench
        Me.mnuShowToolBox.Name = "mnuShowToolBox"
        Me.mnuShowToolBox.Size = New System.Drawing.Size(163, 22)
        Me.mnuShowToolBox.Text = "Boite à outils"
        '
        'mnuLayoutOptions
        '
        Me.mnuLayoutOptions.Image = CType(resources.GetObject("mnuLayoutOptions.Image"),System.Drawing.Image)
        Me.mnuLayoutOptions.Name = "mnuLayoutOptions"
        Me.mnuLayoutOptions.Size = New System.Drawing.Size(163, 22)
        Me.mnuLayoutOptions.Text = "Options"
        '
        'mnuAboutOptions
        '
        Me.mnuAboutOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUserGuide, Me.mnuTechnicalService, Me.mnuVideoTutorials, Me.mnuWebSite, Me.ToolStripSeparator56, Me.mnuAbout, Me.mnuInformations, Me.mnuShowLicenceInfo, Me.mnuEulaShow, Me.ToolStripSeparator43, Me.mnuLanguage})
        Me.mnuAboutOptions.Name = "mnuAboutOptions"
        Me.mnuAboutOptions.Size = New System.Drawing.Size(43, 20)
        Me.mnuAboutOptions.Text = "Aide"
        '
        'mnuUserGuide
        '
        Me.mnuUserGuide.Image = My.Resources.Resources.grp_Help
        Me.mnuUserGuide.Name = "mnuUserGuide"
        Me.mnuUserGuide.Size = New System.Drawing.Size(243, 22)
        Me.mnuUserGuide.Text = "Guide de l'utilisateur"
        Me.mnuUserGuide.Visible = false
        '
        'mnuTechnicalService
        '
        Me.mnuTechnicalService.Name = "mnuTechnicalService"
        Me.mnuTechnicalService.Size = New System.Drawing.Size(243, 22)
        Me.mnuTechnicalService.Text = "Support technique"
        '
        'mnuVideoTutorials
        '
        Me.mnuVideoTutorials.Name = "mnuVideoTutorials"
        Me.mnuVideoTutorials.Size = New System.Drawing.Size(243, 22)
        Me.mnuVideoTutorials.Text = "Tutoriels vidéos"
        '
        'mnuWebSite
        '
        Me.mnuWebSite.Name = "mnuWebSite"
        Me.mnuWebSite.Size = New System.Drawing.Size(243, 22)
        Me.mnuWebSite.Text = "Site internet de Champollion 2.0"
        '
        'ToolStripSeparator56
        '
        Me.ToolStripSeparator56.Name = "ToolStripSeparator56"
        Me.ToolStripSeparator56.Size = New System.Drawing.Size(240, 6)
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(243, 22)
        Me.mnuAbout.Text = "A propos..."
        '
        'mnuInformations
        '
        Me.mnuInformations.Name = "mnuInformations"
        Me.mnuInformations.Size = New System.Drawing.Size(243, 22)
        Me.mnuInformations.Text = "Informations"
        '
        'mnuShowLicenceInfo
        '
        Me.mnuShowLicenceInfo.Name = "mnuShowLicenceInfo"
        Me.mnuShowLicenceInfo.Size = New System.Drawing.Size(243, 22)
        Me.mnuShowLicenceInfo.Text = "Licence"
        '
        'mnuEulaShow
        '
        Me.mnuEulaShow.Name = "mnuEulaShow"
        Me.mnuEulaShow.Size = New System.Drawing.Size(243, 22)
        Me.mnuEulaShow.Text = "Consulter le contrat de licence"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(240, 6)
        '
        'mnuLanguage
        '
        Me.mnuLanguage.Image = My.Resources.Resources.Flag_FR
        Me.mnuLanguage.Name = "mnuLanguage"
        Me.mnuLanguage.Size = New System.Drawing.Size(243, 22)
        Me.mnuLanguage.Text = "Langue"
        '
        'dlgOpenFileMedia
        '
        Me.dlgOpenFileMedia.DefaultExt = "jpg|bmp|png|jpeg|gif|tif|tiff"
        Me.dlgOpenFileMedia.Filter = "Images jpeg|*.jpg|Images jpeg|*.jpeg|Images bmp|*.bmp|Images png|*.png|Images gif|"& _
    "*.gif|Images tif|*.tif|Images tiff|*.tiff"
        Me.dlgOpenFileMedia.Title = "Choisissez une image"
        '
        'bGWImgProcess
        '
        Me.bGWImgProcess.WorkerReportsProgress = true
        Me.bGWImgProcess.WorkerSupportsCancellation = true
        '
        'mnuContrast
        '
        Me.mnuContrast.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCtrAddPoint, Me.mnuCtrDelPoint, Me.ToolStripSeparator3, Me.mnuCtrSaveAs, Me.mnuCtrSave, Me.ToolStripSeparator4, Me.mnuCtrLoad, Me.ToolStripSeparator5, Me.mnuCtrLawManage, Me.ToolStripSeparator6, Me.mnuCtrReset})
        Me.mnuContrast.Name = "mnuContrast"
        Me.mnuContrast.Size = New System.Drawing.Size(167, 182)
        Me.mnuContrast.Text = "Contraste utilisateur"
        '
        'mnuCtrAddPoint
        '
        Me.mnuCtrAddPoint.Name = "mnuCtrAddPoint"
        Me.mnuCtrAddPoint.Size = New System.Drawing.Size(166, 22)
        Me.mnuCtrAddPoint.Text = "Ajouter un point"
        '
        'mnuCtrDelPoint
        '
        Me.mnuCtrDelPoint.Name = "mnuCtrDelPoint"
        Me.mnuCtrDelPoint.Size = New System.Drawing.Size(166, 22)
        Me.mnuCtrDelPoint.Text = "Effacer le point"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(163, 6)
        '
        'mnuCtrSaveAs
        '
        Me.mnuCtrSaveAs.Name = "mnuCtrSaveAs"
        Me.mnuCtrSaveAs.Size = New System.Drawing.Size(166, 22)
        Me.mnuCtrSaveAs.Text = "Enregistrer sous..."
        '
        'mnuCtrSave
        '
        Me.mnuCtrSave.Name = "mnuCtrSave"
        Me.mnuCtrSave.Size = New System.Drawing.Size(166, 22)
        Me.mnuCtrSave.Text = "Enregistrer"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(163, 6)
        '
        'mnuCtrLoad
        '
        Me.mnuCtrLoad.Name = "mnuCtrLoad"
        Me.mnuCtrLoad.Size = New System.Drawing.Size(166, 22)
        Me.mnuCtrLoad.Text = "Charger ..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(163, 6)
        '
        'mnuCtrLawManage
        '
        Me.mnuCtrLawManage.Name = "mnuCtrLawManage"
        Me.mnuCtrLawManage.Size = New System.Drawing.Size(166, 22)
        Me.mnuCtrLawManage.Text = "Gérer la liste"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(163, 6)
        '
        'mnuCtrReset
        '
        Me.mnuCtrReset.Name = "mnuCtrReset"
        Me.mnuCtrReset.Size = New System.Drawing.Size(166, 22)
        Me.mnuCtrReset.Text = "Réinitialiser"
        '
        'bGWHisto
        '
        Me.bGWHisto.WorkerReportsProgress = true
        Me.bGWHisto.WorkerSupportsCancellation = true
        '
        'tmrMain
        '
        Me.tmrMain.Enabled = true
        Me.tmrMain.Interval = 25
        '
        'dlgSaveMediaAs
        '
        Me.dlgSaveMediaAs.DefaultExt = "jpg"
        Me.dlgSaveMediaAs.Filter = "Format JPEG|*.jpg"
        Me.dlgSaveMediaAs.Title = "Enregistrer une copie du présent média"
        '
        'dlgFontDialog
        '
        Me.dlgFontDialog.FontMustExist = true
        Me.dlgFontDialog.ShowColor = true
        '
        'dlgColorDialog
        '
        Me.dlgColorDialog.AnyColor = true
        Me.dlgColorDialog.FullOpen = true
        Me.dlgColorDialog.SolidColorOnly = true
        '
        'dlgOpenFileText
        '
        Me.dlgOpenFileText.DefaultExt = "rtf|txt"
        Me.dlgOpenFileText.Filter = "Fichiers textes|*.rtf;*.txt"
        Me.dlgOpenFileText.Title = "Choisissez une transcription"
        '
        'dlgSaveTextAs
        '
        Me.dlgSaveTextAs.DefaultExt = "rtf"
        Me.dlgSaveTextAs.Filter = "Texte avec mise en forme|*.rtf|Texte brut|*.txt"
        Me.dlgSaveTextAs.Title = "Enregistrer une copie de la présente transcription"
        '
        'mnuVruller
        '
        Me.mnuVruller.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVrullerEveryLine, Me.mnuVruller5linesComplete, Me.mnuVruller5linesPartial, Me.mnuVruller10Lines, Me.ToolStripSeparator9, Me.mnuVrullerShowTicks})
        Me.mnuVruller.Name = "mnuVruller"
        Me.mnuVruller.Size = New System.Drawing.Size(253, 120)
        '
        'mnuVrullerEveryLine
        '
        Me.mnuVrullerEveryLine.Checked = true
        Me.mnuVrullerEveryLine.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuVrullerEveryLine.Name = "mnuVrullerEveryLine"
        Me.mnuVrullerEveryLine.Size = New System.Drawing.Size(252, 22)
        Me.mnuVrullerEveryLine.Text = "Numéroter chaque ligne"
        '
        'mnuVruller5linesComplete
        '
        Me.mnuVruller5linesComplete.Name = "mnuVruller5linesComplete"
        Me.mnuVruller5linesComplete.Size = New System.Drawing.Size(252, 22)
        Me.mnuVruller5linesComplete.Text = "Numérotation complète de 5 en 5"
        '
        'mnuVruller5linesPartial
        '
        Me.mnuVruller5linesPartial.Name = "mnuVruller5linesPartial"
        Me.mnuVruller5linesPartial.Size = New System.Drawing.Size(252, 22)
        Me.mnuVruller5linesPartial.Text = "Numérotation abrégée de 5 en 5"
        '
        'mnuVruller10Lines
        '
        Me.mnuVruller10Lines.Name = "mnuVruller10Lines"
        Me.mnuVruller10Lines.Size = New System.Drawing.Size(252, 22)
        Me.mnuVruller10Lines.Text = "Numéroter de 10 en 10"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(249, 6)
        '
        'mnuVrullerShowTicks
        '
        Me.mnuVrullerShowTicks.Name = "mnuVrullerShowTicks"
        Me.mnuVrullerShowTicks.Size = New System.Drawing.Size(252, 22)
        Me.mnuVrullerShowTicks.Text = "Graduations"
        '
        'dlgPageSetup
        '
        Me.dlgPageSetup.Document = Me.prnMainPrintDocument
        '
        'dlgPrint
        '
        Me.dlgPrint.AllowSomePages = true
        Me.dlgPrint.Document = Me.prnMainPrintDocument
        Me.dlgPrint.UseEXDialog = true
        '
        'mnuMarkers
        '
        Me.mnuMarkers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMarkerAdd, Me.mnuMarkerSeparator, Me.mnuMarkerFormat, Me.mnuMarkerText, Me.mnuMarkerSeparator2, Me.mnuMarkerDelete, Me.mnuHideMarkers, Me.mnuShowMarkers, Me.ToolStripSeparator44, Me.mnuMarkersNumberLines, Me.ToolStripSeparator57, Me.mnuMarkersZoom, Me.mnuZoomGlassLock})
        Me.mnuMarkers.Name = "mnuMarkers"
        Me.mnuMarkers.Size = New System.Drawing.Size(205, 226)
        '
        'mnuMarkerAdd
        '
        Me.mnuMarkerAdd.Name = "mnuMarkerAdd"
        Me.mnuMarkerAdd.Size = New System.Drawing.Size(204, 22)
        Me.mnuMarkerAdd.Text = "Ajouter un repère"
        '
        'mnuMarkerSeparator
        '
        Me.mnuMarkerSeparator.Name = "mnuMarkerSeparator"
        Me.mnuMarkerSeparator.Size = New System.Drawing.Size(201, 6)
        '
        'mnuMarkerFormat
        '
        Me.mnuMarkerFormat.Name = "mnuMarkerFormat"
        Me.mnuMarkerFormat.Size = New System.Drawing.Size(204, 22)
        Me.mnuMarkerFormat.Text = "Format..."
        '
        'mnuMarkerText
        '
        Me.mnuMarkerText.Name = "mnuMarkerText"
        Me.mnuMarkerText.Size = New System.Drawing.Size(204, 22)
        Me.mnuMarkerText.Text = "Texte du marqueur"
        '
        'mnuMarkerSeparator2
        '
        Me.mnuMarkerSeparator2.Name = "mnuMarkerSeparator2"
        Me.mnuMarkerSeparator2.Size = New System.Drawing.Size(201, 6)
        '
        'mnuMarkerDelete
        '
        Me.mnuMarkerDelete.Name = "mnuMarkerDelete"
        Me.mnuMarkerDelete.Size = New System.Drawing.Size(204, 22)
        Me.mnuMarkerDelete.Text = "Supprimer"
        '
        'mnuHideMarkers
        '
        Me.mnuHideMarkers.Name = "mnuHideMarkers"
        Me.mnuHideMarkers.Size = New System.Drawing.Size(204, 22)
        Me.mnuHideMarkers.Text = "Masquer tous les repères"
        '
        'mnuShowMarkers
        '
        Me.mnuShowMarkers.Name = "mnuShowMarkers"
        Me.mnuShowMarkers.Size = New System.Drawing.Size(204, 22)
        Me.mnuShowMarkers.Text = "Afficher tous les repères"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(201, 6)
        '
        'mnuMarkersNumberLines
        '
        Me.mnuMarkersNumberLines.Name = "mnuMarkersNumberLines"
        Me.mnuMarkersNumberLines.Size = New System.Drawing.Size(204, 22)
        Me.mnuMarkersNumberLines.Text = "Numérotation des lignes"
        '
        'ToolStripSeparator57
        '
        Me.ToolStripSeparator57.Name = "ToolStripSeparator57"
        Me.ToolStripSeparator57.Size = New System.Drawing.Size(201, 6)
        '
        'mnuMarkersZoom
        '
        Me.mnuMarkersZoom.Name = "mnuMarkersZoom"
        Me.mnuMarkersZoom.Size = New System.Drawing.Size(204, 22)
        Me.mnuMarkersZoom.Text = "Afficher la loupe"
        '
        'mnuZoomGlassLock
        '
        Me.mnuZoomGlassLock.Name = "mnuZoomGlassLock"
        Me.mnuZoomGlassLock.Size = New System.Drawing.Size(204, 22)
        Me.mnuZoomGlassLock.Text = "Verrouiller la loupe"
        Me.mnuZoomGlassLock.Visible = false
        '
        'mnuPageBreakOptions
        '
        Me.mnuPageBreakOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPageBreakModify, Me.mnuPageBreakDelete})
        Me.mnuPageBreakOptions.Name = "mnuPageBreakOptions"
        Me.mnuPageBreakOptions.Size = New System.Drawing.Size(214, 48)
        '
        'mnuPageBreakModify
        '
        Me.mnuPageBreakModify.Name = "mnuPageBreakModify"
        Me.mnuPageBreakModify.Size = New System.Drawing.Size(213, 22)
        Me.mnuPageBreakModify.Text = "Modifier le saut de section"
        '
        'mnuPageBreakDelete
        '
        Me.mnuPageBreakDelete.Name = "mnuPageBreakDelete"
        Me.mnuPageBreakDelete.Size = New System.Drawing.Size(213, 22)
        Me.mnuPageBreakDelete.Text = "Supprimer"
        '
        'ntiMain
        '
        Me.ntiMain.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ntiMain.Icon = CType(resources.GetObject("ntiMain.Icon"),System.Drawing.Icon)
        Me.ntiMain.Text = "Champollion 2.0"
        '
        'bgwGeometry
        '
        Me.bgwGeometry.WorkerReportsProgress = true
        Me.bgwGeometry.WorkerSupportsCancellation = true
        '
        'dlgOpenProject
        '
        Me.dlgOpenProject.DefaultExt = "cpj"
        Me.dlgOpenProject.FileName = "*.cpj"
        Me.dlgOpenProject.Filter = "Projets Champollion 2.0 (*.cpj)|*.cpj"
        '
        'dlgPdfImport
        '
        Me.dlgPdfImport.DefaultExt = "pdf"
        Me.dlgPdfImport.Filter = "Fichiers PDF|*.pdf"
        Me.dlgPdfImport.Title = "Importer un fichier PDF"
        '
        'dlgExportProjectAs
        '
        Me.dlgExportProjectAs.FileName = "*.cpj"
        Me.dlgExportProjectAs.Filter = "Projets Champollion 2.0 *.cpj|*.cpj"
        Me.dlgExportProjectAs.Title = "Exporter un projet sous..."
        '
        'sContMain
        '
        Me.sContMain.AllowDrop = true
        Me.sContMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sContMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sContMain.Location = New System.Drawing.Point(0, 24)
        Me.sContMain.Name = "sContMain"
        '
        'sContMain.Panel1
        '
        Me.sContMain.Panel1.AllowDrop = true
        Me.sContMain.Panel1.Controls.Add(Me.lblAddImage)
        Me.sContMain.Panel1.Controls.Add(Me.tabImageMenu)
        Me.sContMain.Panel1.Controls.Add(Me.pnlTools)
        Me.sContMain.Panel1.Controls.Add(Me.pnlCompare)
        Me.sContMain.Panel1.Controls.Add(Me.pnlZoom)
        Me.sContMain.Panel1.Controls.Add(Me.pnlMain)
        Me.sContMain.Panel1MinSize = 150
        '
        'sContMain.Panel2
        '
        Me.sContMain.Panel2.Controls.Add(Me.tabTextButtons)
        Me.sContMain.Panel2.Controls.Add(Me.pnlTxtZoom)
        Me.sContMain.Panel2.Controls.Add(Me.pnlVRuller)
        Me.sContMain.Panel2MinSize = 100
        Me.sContMain.Size = New System.Drawing.Size(1175, 802)
        Me.sContMain.SplitterDistance = 600
        Me.sContMain.SplitterWidth = 8
        Me.sContMain.TabIndex = 2
        '
        'lblAddImage
        '
        Me.lblAddImage.AutoSize = true
        Me.lblAddImage.BackColor = System.Drawing.Color.Black
        Me.lblAddImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblAddImage.LinkColor = System.Drawing.Color.Cyan
        Me.lblAddImage.Location = New System.Drawing.Point(120, 204)
        Me.lblAddImage.Name = "lblAddImage"
        Me.lblAddImage.Size = New System.Drawing.Size(218, 25)
        Me.lblAddImage.TabIndex = 9
        Me.lblAddImage.TabStop = true
        Me.lblAddImage.Text = "<Ouvrir une image>"
        '
        'tabImageMenu
        '
        Me.tabImageMenu.Controls.Add(Me.tabMediaEssential)
        Me.tabImageMenu.Controls.Add(Me.tabMediaMenuAll)
        Me.tabImageMenu.Controls.Add(Me.tabMediaDisposition)
        Me.tabImageMenu.Controls.Add(Me.tabMediaList)
        Me.tabImageMenu.Controls.Add(Me.tabMediaSettings)
        Me.tabImageMenu.Controls.Add(Me.tabMediaFiles)
        Me.tabImageMenu.Controls.Add(Me.tabMarkers)
        Me.tabImageMenu.Controls.Add(Me.tabAdvanced)
        Me.tabImageMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabImageMenu.HotTrack = true
        Me.tabImageMenu.Location = New System.Drawing.Point(0, 0)
        Me.tabImageMenu.Name = "tabImageMenu"
        Me.tabImageMenu.SelectedIndex = 0
        Me.tabImageMenu.Size = New System.Drawing.Size(598, 96)
        Me.tabImageMenu.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabImageMenu.TabIndex = 8
        '
        'tabMediaEssential
        '
        Me.tabMediaEssential.Controls.Add(Me.tStripMediaEssential)
        Me.tabMediaEssential.Location = New System.Drawing.Point(4, 22)
        Me.tabMediaEssential.Name = "tabMediaEssential"
        Me.tabMediaEssential.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMediaEssential.Size = New System.Drawing.Size(590, 70)
        Me.tabMediaEssential.TabIndex = 7
        Me.tabMediaEssential.Text = "Essentiel"
        Me.tabMediaEssential.UseVisualStyleBackColor = true
        '
        'tStripMediaEssential
        '
        Me.tStripMediaEssential.AllowDrop = true
        Me.tStripMediaEssential.AutoSize = false
        Me.tStripMediaEssential.BackColor = System.Drawing.Color.White
        Me.tStripMediaEssential.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripMediaEssential.ImageScalingSize = New System.Drawing.Size(48,48)
        Me.tStripMediaEssential.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp, Me.btnGraphicPeek_Essential, Me.btnMainSplitHorizontal_Essential, Me.btnMainSplitVertical_Essential, Me.btnZoomGlass_Essential, Me.btnPreviousMedia_Essential, Me.btnAddMedia_Essential, Me.btnNextMedia_Essential, Me.ToolStripSeparator30, Me.btnPdfImport_Essential, Me.btnScreenCapture_Essential, Me.btnPictureCompare_Essential, Me.btnSortMedia_Essential, Me.ToolStripSeparator52, Me.btnSave_Essential, Me.btnFileRestore_Essential, Me.btnPrintDocument_Essential, Me.ToolStripSeparator53, Me.btnNumberLines_Essential, Me.btnInteractivity_Essential, Me.ToolStripProgressBar2})
        Me.tStripMediaEssential.Location = New System.Drawing.Point(3, 3)
        Me.tStripMediaEssential.Name = "tStripMediaEssential"
        Me.tStripMediaEssential.Size = New System.Drawing.Size(584, 55)
        Me.tStripMediaEssential.TabIndex = 3
        Me.tStripMediaEssential.Text = "Ouvrir une image"
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = My.Resources.Resources.grp_Help
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp.Text = "Guide de l'utilisateur"
        '
        'btnGraphicPeek_Essential
        '
        Me.btnGraphicPeek_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGraphicPeek_Essential.Enabled = false
        Me.btnGraphicPeek_Essential.Image = My.Resources.Resources.grp_graphPick
        Me.btnGraphicPeek_Essential.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGraphicPeek_Essential.Name = "btnGraphicPeek_Essential"
        Me.btnGraphicPeek_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnGraphicPeek_Essential.Text = "Prélever une graphie"
        Me.btnGraphicPeek_Essential.Visible = false
        '
        'btnMainSplitHorizontal_Essential
        '
        Me.btnMainSplitHorizontal_Essential.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnMainSplitHorizontal_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMainSplitHorizontal_Essential.Image = My.Resources.Resources.grp_window_split_hor
        Me.btnMainSplitHorizontal_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnMainSplitHorizontal_Essential.Name = "btnMainSplitHorizontal_Essential"
        Me.btnMainSplitHorizontal_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnMainSplitHorizontal_Essential.Tag = ""
        Me.btnMainSplitHorizontal_Essential.Text = "Disposition verticale"
        '
        'btnMainSplitVertical_Essential
        '
        Me.btnMainSplitVertical_Essential.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnMainSplitVertical_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMainSplitVertical_Essential.Image = My.Resources.Resources.grp_window_split_ver
        Me.btnMainSplitVertical_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnMainSplitVertical_Essential.Name = "btnMainSplitVertical_Essential"
        Me.btnMainSplitVertical_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnMainSplitVertical_Essential.Text = "Disposition horizontale"
        '
        'btnZoomGlass_Essential
        '
        Me.btnZoomGlass_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomGlass_Essential.Enabled = false
        Me.btnZoomGlass_Essential.Image = My.Resources.Resources.grp_image_zoomglass
        Me.btnZoomGlass_Essential.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomGlass_Essential.Name = "btnZoomGlass_Essential"
        Me.btnZoomGlass_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnZoomGlass_Essential.Text = "ToolStripButton1"
        '
        'btnPreviousMedia_Essential
        '
        Me.btnPreviousMedia_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPreviousMedia_Essential.Enabled = false
        Me.btnPreviousMedia_Essential.Image = My.Resources.Resources.grp_navigate_left
        Me.btnPreviousMedia_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPreviousMedia_Essential.Name = "btnPreviousMedia_Essential"
        Me.btnPreviousMedia_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnPreviousMedia_Essential.Text = "Image précédente"
        '
        'btnAddMedia_Essential
        '
        Me.btnAddMedia_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAddMedia_Essential.Image = My.Resources.Resources.grp_folder_out
        Me.btnAddMedia_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnAddMedia_Essential.Name = "btnAddMedia_Essential"
        Me.btnAddMedia_Essential.Size = New System.Drawing.Size(64, 52)
        Me.btnAddMedia_Essential.Text = "Ouvrir une image"
        '
        'btnNextMedia_Essential
        '
        Me.btnNextMedia_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNextMedia_Essential.Enabled = false
        Me.btnNextMedia_Essential.Image = My.Resources.Resources.grp_navigate_right
        Me.btnNextMedia_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnNextMedia_Essential.Name = "btnNextMedia_Essential"
        Me.btnNextMedia_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnNextMedia_Essential.Text = "Image suivante"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(6, 55)
        Me.ToolStripSeparator30.Visible = false
        '
        'btnPdfImport_Essential
        '
        Me.btnPdfImport_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPdfImport_Essential.Image = My.Resources.Resources.grp_pdfimport
        Me.btnPdfImport_Essential.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPdfImport_Essential.Name = "btnPdfImport_Essential"
        Me.btnPdfImport_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnPdfImport_Essential.Text = "Importer des documents PDF"
        '
        'btnScreenCapture_Essential
        '
        Me.btnScreenCapture_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScreenCapture_Essential.Image = My.Resources.Resources.grp_ScreenCaptureMulti
        Me.btnScreenCapture_Essential.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScreenCapture_Essential.Name = "btnScreenCapture_Essential"
        Me.btnScreenCapture_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnScreenCapture_Essential.Text = "Captures d'écran"
        '
        'btnPictureCompare_Essential
        '
        Me.btnPictureCompare_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPictureCompare_Essential.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainDisplayNormal_Essential, Me.mnuMainDisplayVCompare_Essential, Me.mnuMainDisplayHCompare_Essential})
        Me.btnPictureCompare_Essential.Enabled = false
        Me.btnPictureCompare_Essential.Image = My.Resources.Resources.grp_pict_compare
        Me.btnPictureCompare_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPictureCompare_Essential.Name = "btnPictureCompare_Essential"
        Me.btnPictureCompare_Essential.Size = New System.Drawing.Size(64, 52)
        Me.btnPictureCompare_Essential.Text = "Affichage"
        '
        'mnuMainDisplayNormal_Essential
        '
        Me.mnuMainDisplayNormal_Essential.Checked = true
        Me.mnuMainDisplayNormal_Essential.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMainDisplayNormal_Essential.Name = "mnuMainDisplayNormal_Essential"
        Me.mnuMainDisplayNormal_Essential.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayNormal_Essential.Text = "Affichage simple"
        '
        'mnuMainDisplayVCompare_Essential
        '
        Me.mnuMainDisplayVCompare_Essential.Name = "mnuMainDisplayVCompare_Essential"
        Me.mnuMainDisplayVCompare_Essential.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayVCompare_Essential.Text = "Comparer - Vertical"
        '
        'mnuMainDisplayHCompare_Essential
        '
        Me.mnuMainDisplayHCompare_Essential.Name = "mnuMainDisplayHCompare_Essential"
        Me.mnuMainDisplayHCompare_Essential.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayHCompare_Essential.Text = "Comparer - Horizontal"
        '
        'btnSortMedia_Essential
        '
        Me.btnSortMedia_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    End Sub

End Class
