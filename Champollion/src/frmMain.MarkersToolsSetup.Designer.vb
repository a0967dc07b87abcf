Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.
    'Ne la modifier pas à l'aide de l'éditeur de code.
    Private Sub InitializeComponentPart4()
        btnFileRestore_mediaFiles.ImageTransparentColor = System.Drawing.Color.Transparent
        btnFileRestore_mediaFiles.Name = "btnFileRestore_mediaFiles"
        btnFileRestore_mediaFiles.Size = New System.Drawing.Size(52, 52)
        btnFileRestore_mediaFiles.Text = "Restaurer l'image originale"
        '
        'btnPrintDocument_mediaFiles
        '
        btnPrintDocument_mediaFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnPrintDocument_mediaFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuDocPageSetup_mediaFiles, mnuDocPrintPreview_mediaFiles, mnuDocPrint_mediaFiles})
        btnPrintDocument_mediaFiles.Enabled = False
        btnPrintDocument_mediaFiles.Image = My.Resources.Resources.grp_printer
        btnPrintDocument_mediaFiles.ImageTransparentColor = System.Drawing.Color.Transparent
        btnPrintDocument_mediaFiles.Name = "btnPrintDocument_mediaFiles"
        btnPrintDocument_mediaFiles.Size = New System.Drawing.Size(64, 52)
        btnPrintDocument_mediaFiles.Text = "Impression..."
        '
        'mnuDocPageSetup_mediaFiles
        '
        mnuDocPageSetup_mediaFiles.Name = "mnuDocPageSetup_mediaFiles"
        mnuDocPageSetup_mediaFiles.Size = New System.Drawing.Size(205, 22)
        mnuDocPageSetup_mediaFiles.Text = "Mise en page"
        '
        'mnuDocPrintPreview_mediaFiles
        '
        mnuDocPrintPreview_mediaFiles.Enabled = False
        mnuDocPrintPreview_mediaFiles.Name = "mnuDocPrintPreview_mediaFiles"
        mnuDocPrintPreview_mediaFiles.Size = New System.Drawing.Size(205, 22)
        mnuDocPrintPreview_mediaFiles.Text = "Aperçu avant impression"
        '
        'mnuDocPrint_mediaFiles
        '
        mnuDocPrint_mediaFiles.Enabled = False
        mnuDocPrint_mediaFiles.Name = "mnuDocPrint_mediaFiles"
        mnuDocPrint_mediaFiles.Size = New System.Drawing.Size(205, 22)
        mnuDocPrint_mediaFiles.Text = "Impression"
        '
        'sepProgress_mediaFiles
        '
        sepProgress_mediaFiles.Name = "sepProgress_mediaFiles"
        sepProgress_mediaFiles.Size = New System.Drawing.Size(6, 55)
        sepProgress_mediaFiles.Visible = False
        '
        'btnPDFImport_File
        '
        btnPDFImport_File.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnPDFImport_File.Image = My.Resources.Resources.grp_pdfimport
        btnPDFImport_File.ImageTransparentColor = System.Drawing.Color.Magenta
        btnPDFImport_File.Name = "btnPDFImport_File"
        btnPDFImport_File.Size = New System.Drawing.Size(52, 52)
        btnPDFImport_File.Text = "Importer des documents PDF"
        '
        'btnImageFromClipBoard_Files
        '
        btnImageFromClipBoard_Files.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnImageFromClipBoard_Files.Enabled = False
        btnImageFromClipBoard_Files.Image = My.Resources.Resources.grp_ScreenCapture
        btnImageFromClipBoard_Files.ImageTransparentColor = System.Drawing.Color.Magenta
        btnImageFromClipBoard_Files.Name = "btnImageFromClipBoard_Files"
        btnImageFromClipBoard_Files.Size = New System.Drawing.Size(52, 52)
        btnImageFromClipBoard_Files.Text = "Capturer une image en mémoire"
        '
        'btnScreenCapture_Files
        '
        btnScreenCapture_Files.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnScreenCapture_Files.Image = My.Resources.Resources.grp_ScreenCaptureMulti
        btnScreenCapture_Files.ImageTransparentColor = System.Drawing.Color.Magenta
        btnScreenCapture_Files.Name = "btnScreenCapture_Files"
        btnScreenCapture_Files.Size = New System.Drawing.Size(52, 52)
        btnScreenCapture_Files.Text = "Captures d'écran"
        '
        'mainProgressBar_mediaFiles
        '
        mainProgressBar_mediaFiles.Name = "mainProgressBar_mediaFiles"
        mainProgressBar_mediaFiles.Size = New System.Drawing.Size(200, 52)
        mainProgressBar_mediaFiles.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        mainProgressBar_mediaFiles.Visible = False
        '
        'tabMarkers
        '
        tabMarkers.Controls.Add(tStripMarkerFrame)
        tabMarkers.Controls.Add(tStripMarkersModify)
        tabMarkers.Controls.Add(tStripMarkersShow)
        tabMarkers.Location = New System.Drawing.Point(4, 22)
        tabMarkers.Name = "tabMarkers"
        tabMarkers.Padding = New System.Windows.Forms.Padding(3)
        tabMarkers.Size = New System.Drawing.Size(590, 70)
        tabMarkers.TabIndex = 5
        tabMarkers.Text = "Localiser les repères"
        tabMarkers.UseVisualStyleBackColor = True
        '
        'tStripMarkerFrame
        '
        tStripMarkerFrame.AutoSize = False
        tStripMarkerFrame.BackColor = System.Drawing.Color.White
        tStripMarkerFrame.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        tStripMarkerFrame.ImageScalingSize = New System.Drawing.Size(48, 48)
        tStripMarkerFrame.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripProgressBar1, btnNextMenu_MarkerFrame, btnHelp8, btnMarkers_MarkerFrame, btnApplyFrameAll_MarkerFrame, btnLineColor_MarkerFrame, cmbShapeChoose_MarkerFrame, cmbLineWidth_MarkerFrame, btnShowBackGroundColor_MarkerFrame, btnBackGroundColor_MarkerFrame, cmbSizeMode_MarkerFrame, btnOpenLinkedText_MarkerFrame, lblMarkerStatus_MarkerFrame})
        tStripMarkerFrame.Location = New System.Drawing.Point(3, 113)
        tStripMarkerFrame.Name = "tStripMarkerFrame"
        tStripMarkerFrame.Size = New System.Drawing.Size(584, 58)
        tStripMarkerFrame.TabIndex = 10
        tStripMarkerFrame.Text = "Imprimer..."
        '
        'ToolStripProgressBar1
        '
        ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        ToolStripProgressBar1.Size = New System.Drawing.Size(200, 55)
        ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        ToolStripProgressBar1.Visible = False
        '
        'btnNextMenu_MarkerFrame
        '
        btnNextMenu_MarkerFrame.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnNextMenu_MarkerFrame.Image = My.Resources.Resources.grp_arrow_down_green
        btnNextMenu_MarkerFrame.ImageTransparentColor = System.Drawing.Color.Transparent
        btnNextMenu_MarkerFrame.Name = "btnNextMenu_MarkerFrame"
        btnNextMenu_MarkerFrame.Size = New System.Drawing.Size(52, 55)
        btnNextMenu_MarkerFrame.Text = "Modifier les repères"
        '
        'btnHelp8
        '
        btnHelp8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnHelp8.Image = My.Resources.Resources.grp_Help
        btnHelp8.ImageTransparentColor = System.Drawing.Color.Magenta
        btnHelp8.Name = "btnHelp8"
        btnHelp8.Size = New System.Drawing.Size(52, 55)
        btnHelp8.Visible = False
        '
        'btnMarkers_MarkerFrame
        '
        btnMarkers_MarkerFrame.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkers_MarkerFrame.Image = My.Resources.Resources.grp_element
        btnMarkers_MarkerFrame.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkers_MarkerFrame.Name = "btnMarkers_MarkerFrame"
        btnMarkers_MarkerFrame.Size = New System.Drawing.Size(52, 55)
        btnMarkers_MarkerFrame.Text = "Modifier les repères"
        '
        'btnApplyFrameAll_MarkerFrame
        '
        btnApplyFrameAll_MarkerFrame.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnApplyFrameAll_MarkerFrame.Image = My.Resources.Resources.grp_elements2
        btnApplyFrameAll_MarkerFrame.ImageTransparentColor = System.Drawing.Color.Transparent
        btnApplyFrameAll_MarkerFrame.Name = "btnApplyFrameAll_MarkerFrame"
        btnApplyFrameAll_MarkerFrame.Size = New System.Drawing.Size(52, 55)
        btnApplyFrameAll_MarkerFrame.Text = "Appliquer ce format à tous les repères"
        '
        'btnLineColor_MarkerFrame
        '
        btnLineColor_MarkerFrame.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnLineColor_MarkerFrame.Image = My.Resources.Resources.grp_palette2
        btnLineColor_MarkerFrame.ImageTransparentColor = System.Drawing.Color.Transparent
        btnLineColor_MarkerFrame.Name = "btnLineColor_MarkerFrame"
        btnLineColor_MarkerFrame.Size = New System.Drawing.Size(52, 55)
        btnLineColor_MarkerFrame.Text = "Couleur du cadre"
        '
        'cmbShapeChoose_MarkerFrame
        '
        cmbShapeChoose_MarkerFrame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbShapeChoose_MarkerFrame.Items.AddRange(New Object() {"Rectangle", "Ellipse", "Rond"})
        cmbShapeChoose_MarkerFrame.Name = "cmbShapeChoose_MarkerFrame"
        cmbShapeChoose_MarkerFrame.Size = New System.Drawing.Size(121, 58)
        '
        'cmbLineWidth_MarkerFrame
        '
        cmbLineWidth_MarkerFrame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbLineWidth_MarkerFrame.Items.AddRange(New Object() {"<Pas de cadre>", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        cmbLineWidth_MarkerFrame.Name = "cmbLineWidth_MarkerFrame"
        cmbLineWidth_MarkerFrame.Size = New System.Drawing.Size(125, 58)
        cmbLineWidth_MarkerFrame.ToolTipText = "épaisseur du trait"
        '
        'btnShowBackGroundColor_MarkerFrame
        '
        btnShowBackGroundColor_MarkerFrame.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnShowBackGroundColor_MarkerFrame.Image = My.Resources.Resources.grp_selection
        btnShowBackGroundColor_MarkerFrame.ImageTransparentColor = System.Drawing.Color.Transparent
        btnShowBackGroundColor_MarkerFrame.Name = "btnShowBackGroundColor_MarkerFrame"
        btnShowBackGroundColor_MarkerFrame.Size = New System.Drawing.Size(52, 55)
        btnShowBackGroundColor_MarkerFrame.Text = "Ajouter une couleur de fond"
        '
        'btnBackGroundColor_MarkerFrame
        '
        btnBackGroundColor_MarkerFrame.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnBackGroundColor_MarkerFrame.Image = My.Resources.Resources.grp_palette2
        btnBackGroundColor_MarkerFrame.ImageTransparentColor = System.Drawing.Color.Transparent
        btnBackGroundColor_MarkerFrame.Name = "btnBackGroundColor_MarkerFrame"
        btnBackGroundColor_MarkerFrame.Size = New System.Drawing.Size(52, 55)
        btnBackGroundColor_MarkerFrame.Text = "Couleur du fond"
        '
        'cmbSizeMode_MarkerFrame
        '
        cmbSizeMode_MarkerFrame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbSizeMode_MarkerFrame.Items.AddRange(New Object() {"Taille fixe", "Maintenir la lisibilité"})
        cmbSizeMode_MarkerFrame.Name = "cmbSizeMode_MarkerFrame"
        cmbSizeMode_MarkerFrame.Size = New System.Drawing.Size(180, 23)
        '
        'btnOpenLinkedText_MarkerFrame
        '
        btnOpenLinkedText_MarkerFrame.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnOpenLinkedText_MarkerFrame.Enabled = False
        btnOpenLinkedText_MarkerFrame.Image = My.Resources.Resources.grp_text_lock
        btnOpenLinkedText_MarkerFrame.ImageTransparentColor = System.Drawing.Color.Transparent
        btnOpenLinkedText_MarkerFrame.Name = "btnOpenLinkedText_MarkerFrame"
        btnOpenLinkedText_MarkerFrame.Size = New System.Drawing.Size(52, 52)
        btnOpenLinkedText_MarkerFrame.Text = "Ouvrir la transcription liée à cette image"
        '
        'lblMarkerStatus_MarkerFrame
        '
        lblMarkerStatus_MarkerFrame.Enabled = False
        lblMarkerStatus_MarkerFrame.Name = "lblMarkerStatus_MarkerFrame"
        lblMarkerStatus_MarkerFrame.Size = New System.Drawing.Size(0, 0)
        '
        'tStripMarkersModify
        '
        tStripMarkersModify.AllowDrop = True
        tStripMarkersModify.AutoSize = False
        tStripMarkersModify.BackColor = System.Drawing.Color.White
        tStripMarkersModify.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        tStripMarkersModify.ImageScalingSize = New System.Drawing.Size(48, 48)
        tStripMarkersModify.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mainProgressBar_MarkersModify, btnNextMenu_MarkersModify, btnHelp7, btnMarkers_MarkersModify, btnApplyFontAll_MarkersModify, btnMarkerAdd_MarkersModify, btnMarkerDelete_MarkersModify, txtMarkerLineNumber_MarkersModify, btnAddNextMarker_MarkersModify, btnOffsetRecord_MarkersModify, btnOffsetAll, btnOffsetReset_MarkersModify, btnOffsetClearAll, btnMarkerLink_MarkersModify, btnMarkerUnlink_MarkersModify, btnMarkerLinkAll_MarkersModify, txtMarker_MarkersModify, btnMarkerFont_MarkersModify, btnMarkerFontColor_MarkersModify, btnOpenLinkedText_MarkersModify, lblMarkerStatus_MarkersModify})
        tStripMarkersModify.Location = New System.Drawing.Point(3, 58)
        tStripMarkersModify.Name = "tStripMarkersModify"
        tStripMarkersModify.Size = New System.Drawing.Size(584, 55)
        tStripMarkersModify.TabIndex = 4
        tStripMarkersModify.Text = "Ouvrir une image"
        '
        'mainProgressBar_MarkersModify
        '
        mainProgressBar_MarkersModify.Name = "mainProgressBar_MarkersModify"
        mainProgressBar_MarkersModify.Size = New System.Drawing.Size(200, 52)
        mainProgressBar_MarkersModify.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        mainProgressBar_MarkersModify.Visible = False
        '
        'btnNextMenu_MarkersModify
        '
        btnNextMenu_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnNextMenu_MarkersModify.Image = My.Resources.Resources.grp_arrow_down_green
        btnNextMenu_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnNextMenu_MarkersModify.Name = "btnNextMenu_MarkersModify"
        btnNextMenu_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnNextMenu_MarkersModify.Text = "Localiser les repères"
        '
        'btnHelp7
        '
        btnHelp7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnHelp7.Image = My.Resources.Resources.grp_Help
        btnHelp7.ImageTransparentColor = System.Drawing.Color.Magenta
        btnHelp7.Name = "btnHelp7"
        btnHelp7.Size = New System.Drawing.Size(52, 52)
        btnHelp7.Visible = False
        '
        'btnMarkers_MarkersModify
        '
        btnMarkers_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkers_MarkersModify.Image = My.Resources.Resources.grp_element
        btnMarkers_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkers_MarkersModify.Name = "btnMarkers_MarkersModify"
        btnMarkers_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnMarkers_MarkersModify.Text = "Modifier les repères"
        '
        'btnApplyFontAll_MarkersModify
        '
        btnApplyFontAll_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnApplyFontAll_MarkersModify.Image = My.Resources.Resources.grp_elements2
        btnApplyFontAll_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnApplyFontAll_MarkersModify.Name = "btnApplyFontAll_MarkersModify"
        btnApplyFontAll_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnApplyFontAll_MarkersModify.Text = "Appliquer ce format à tous les repères"
        '
        'btnMarkerAdd_MarkersModify
        '
        btnMarkerAdd_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkerAdd_MarkersModify.Image = My.Resources.Resources.grp_element_add
        btnMarkerAdd_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkerAdd_MarkersModify.Name = "btnMarkerAdd_MarkersModify"
        btnMarkerAdd_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnMarkerAdd_MarkersModify.Text = "Ajouter un repère"
        '
        'btnMarkerDelete_MarkersModify
        '
        btnMarkerDelete_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkerDelete_MarkersModify.Image = My.Resources.Resources.grp_element_delete
        btnMarkerDelete_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkerDelete_MarkersModify.Name = "btnMarkerDelete_MarkersModify"
        btnMarkerDelete_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnMarkerDelete_MarkersModify.Text = "Effacer le repère"
        '
        'txtMarkerLineNumber_MarkersModify
        '
        txtMarkerLineNumber_MarkersModify.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtMarkerLineNumber_MarkersModify.Name = "txtMarkerLineNumber_MarkersModify"
        txtMarkerLineNumber_MarkersModify.Size = New System.Drawing.Size(100, 55)
        txtMarkerLineNumber_MarkersModify.TextBox.MinimumSize = New System.Drawing.Size(100, 0) ' sous Mono, la barre ne donne que sa largeur préférée (nulle)
        '
        'btnAddNextMarker_MarkersModify
        '
        btnAddNextMarker_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnAddNextMarker_MarkersModify.Image = My.Resources.Resources.grp_element_new_after
        btnAddNextMarker_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnAddNextMarker_MarkersModify.Name = "btnAddNextMarker_MarkersModify"
        btnAddNextMarker_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnAddNextMarker_MarkersModify.Text = "Ajouter le repère suivant"
        '
        'btnOffsetRecord_MarkersModify
        '
        btnOffsetRecord_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnOffsetRecord_MarkersModify.Image = My.Resources.Resources.grp_fit_to_size
        btnOffsetRecord_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnOffsetRecord_MarkersModify.Name = "btnOffsetRecord_MarkersModify"
        btnOffsetRecord_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnOffsetRecord_MarkersModify.Text = "Mémoriser le décalage"
        '
        'btnOffsetAll
        '
        btnOffsetAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnOffsetAll.Image = My.Resources.Resources.grp_OffsetAll
        btnOffsetAll.ImageTransparentColor = System.Drawing.Color.Magenta
        btnOffsetAll.Name = "btnOffsetAll"
        btnOffsetAll.Size = New System.Drawing.Size(52, 52)
        btnOffsetAll.Text = "ToolStripButton2"
        '
        'btnOffsetReset_MarkersModify
        '
        btnOffsetReset_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnOffsetReset_MarkersModify.Image = My.Resources.Resources.grp_layout_center
        btnOffsetReset_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnOffsetReset_MarkersModify.Name = "btnOffsetReset_MarkersModify"
        btnOffsetReset_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnOffsetReset_MarkersModify.Text = "Remettre le décalage à zéro"
        '
        'btnOffsetClearAll
        '
        btnOffsetClearAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnOffsetClearAll.Image = My.Resources.Resources.grp_OffsetClearAll
        btnOffsetClearAll.ImageTransparentColor = System.Drawing.Color.Magenta
        btnOffsetClearAll.Name = "btnOffsetClearAll"
        btnOffsetClearAll.Size = New System.Drawing.Size(52, 52)
        btnOffsetClearAll.Text = "ToolStripButton1"
        '
        'btnMarkerLink_MarkersModify
        '
        btnMarkerLink_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkerLink_MarkersModify.Image = My.Resources.Resources.grp_lock_open
        btnMarkerLink_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkerLink_MarkersModify.Name = "btnMarkerLink_MarkersModify"
        btnMarkerLink_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnMarkerLink_MarkersModify.Text = "Lier à la transcription"
        '
        'btnMarkerUnlink_MarkersModify
        '
        btnMarkerUnlink_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkerUnlink_MarkersModify.Image = My.Resources.Resources.grp_lock
        btnMarkerUnlink_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkerUnlink_MarkersModify.Name = "btnMarkerUnlink_MarkersModify"
        btnMarkerUnlink_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnMarkerUnlink_MarkersModify.Text = "Ne plus lier à la transcription"
        btnMarkerUnlink_MarkersModify.Visible = False
        '
        'btnMarkerLinkAll_MarkersModify
        '
        btnMarkerLinkAll_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkerLinkAll_MarkersModify.Image = My.Resources.Resources.grp_lock_ok
        btnMarkerLinkAll_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkerLinkAll_MarkersModify.Name = "btnMarkerLinkAll_MarkersModify"
        btnMarkerLinkAll_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnMarkerLinkAll_MarkersModify.Text = "Lier tous les repères à la transcription"
        '
        'txtMarker_MarkersModify
        '
        txtMarker_MarkersModify.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtMarker_MarkersModify.MaxLength = 200
        txtMarker_MarkersModify.Name = "txtMarker_MarkersModify"
        txtMarker_MarkersModify.Size = New System.Drawing.Size(200, 23)
        txtMarker_MarkersModify.TextBox.MinimumSize = New System.Drawing.Size(200, 0) ' sous Mono, la barre ne donne que sa largeur préférée (nulle)
        '
        'btnMarkerFont_MarkersModify
        '
        btnMarkerFont_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkerFont_MarkersModify.Image = My.Resources.Resources.grp_font
        btnMarkerFont_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkerFont_MarkersModify.Name = "btnMarkerFont_MarkersModify"
        btnMarkerFont_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnMarkerFont_MarkersModify.Text = "Police de caractères"
        '
        'btnMarkerFontColor_MarkersModify
        '
        btnMarkerFontColor_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkerFontColor_MarkersModify.Image = My.Resources.Resources.grp_palette_text
        btnMarkerFontColor_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkerFontColor_MarkersModify.Name = "btnMarkerFontColor_MarkersModify"
        btnMarkerFontColor_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnMarkerFontColor_MarkersModify.Text = "Couleur d'écriture"
        '
        'btnOpenLinkedText_MarkersModify
        '
        btnOpenLinkedText_MarkersModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnOpenLinkedText_MarkersModify.Enabled = False
        btnOpenLinkedText_MarkersModify.Image = My.Resources.Resources.grp_text_lock
        btnOpenLinkedText_MarkersModify.ImageTransparentColor = System.Drawing.Color.Transparent
        btnOpenLinkedText_MarkersModify.Name = "btnOpenLinkedText_MarkersModify"
        btnOpenLinkedText_MarkersModify.Size = New System.Drawing.Size(52, 52)
        btnOpenLinkedText_MarkersModify.Text = "Ouvrir la transcription liée à cette image"
        '
        'lblMarkerStatus_MarkersModify
        '
        lblMarkerStatus_MarkersModify.Enabled = False
        lblMarkerStatus_MarkersModify.Name = "lblMarkerStatus_MarkersModify"
        lblMarkerStatus_MarkersModify.Size = New System.Drawing.Size(0, 0)
        '
        'tStripMarkersShow
        '
        tStripMarkersShow.AllowDrop = True
        tStripMarkersShow.AutoSize = False
        tStripMarkersShow.BackColor = System.Drawing.Color.White
        tStripMarkersShow.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        tStripMarkersShow.ImageScalingSize = New System.Drawing.Size(48, 48)
        tStripMarkersShow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mainProgressBar_MarkersShow, btnNextMenu_MarkersShow, btnHelp6, btnMarkers_MarkersShow, btnMarkerAdd_MarkersShow, btnShowMarkers_MarkersShow, btnPreviousMarker_MarkersShow, btnFindMarker_MarkersShow, btnNextMarker_MarkersShow, txtMarker_MarkersShow, btnInteractivity_MarkersShow, btnOpenLinkedText_MarkersShow, lblMarkerStatus_MarkersShow})
        tStripMarkersShow.Location = New System.Drawing.Point(3, 3)
        tStripMarkersShow.Name = "tStripMarkersShow"
        tStripMarkersShow.Size = New System.Drawing.Size(584, 55)
        tStripMarkersShow.TabIndex = 3
        tStripMarkersShow.Text = "Ouvrir une image"
        '
        'mainProgressBar_MarkersShow
        '
        mainProgressBar_MarkersShow.Name = "mainProgressBar_MarkersShow"
        mainProgressBar_MarkersShow.Size = New System.Drawing.Size(200, 52)
        mainProgressBar_MarkersShow.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        mainProgressBar_MarkersShow.Visible = False
        '
        'btnNextMenu_MarkersShow
        '
        btnNextMenu_MarkersShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnNextMenu_MarkersShow.Image = My.Resources.Resources.grp_arrow_down_green
        btnNextMenu_MarkersShow.ImageTransparentColor = System.Drawing.Color.Transparent
        btnNextMenu_MarkersShow.Name = "btnNextMenu_MarkersShow"
        btnNextMenu_MarkersShow.Size = New System.Drawing.Size(52, 52)
        btnNextMenu_MarkersShow.Text = "Modifier les repères"
        '
        'btnHelp6
        '
        btnHelp6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnHelp6.Image = My.Resources.Resources.grp_Help
        btnHelp6.ImageTransparentColor = System.Drawing.Color.Magenta
        btnHelp6.Name = "btnHelp6"
        btnHelp6.Size = New System.Drawing.Size(52, 52)
        btnHelp6.Visible = False
        '
        'btnMarkers_MarkersShow
        '
        btnMarkers_MarkersShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkers_MarkersShow.Image = My.Resources.Resources.grp_element
        btnMarkers_MarkersShow.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkers_MarkersShow.Name = "btnMarkers_MarkersShow"
        btnMarkers_MarkersShow.Size = New System.Drawing.Size(52, 52)
        btnMarkers_MarkersShow.Text = "Repères"
        '
        'btnMarkerAdd_MarkersShow
        '
        btnMarkerAdd_MarkersShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnMarkerAdd_MarkersShow.Image = My.Resources.Resources.grp_element_add
        btnMarkerAdd_MarkersShow.ImageTransparentColor = System.Drawing.Color.Transparent
        btnMarkerAdd_MarkersShow.Name = "btnMarkerAdd_MarkersShow"
        btnMarkerAdd_MarkersShow.Size = New System.Drawing.Size(52, 52)
        btnMarkerAdd_MarkersShow.Text = "Ajouter un repère"
        '
        'btnShowMarkers_MarkersShow
        '
        btnShowMarkers_MarkersShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnShowMarkers_MarkersShow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuShowLineMarkers_MarkersShow, mnuShowGenericMarkers_MarkersShow})
        btnShowMarkers_MarkersShow.Image = My.Resources.Resources.grp_element_copy
        btnShowMarkers_MarkersShow.ImageTransparentColor = System.Drawing.Color.Transparent
        btnShowMarkers_MarkersShow.Name = "btnShowMarkers_MarkersShow"
        btnShowMarkers_MarkersShow.Size = New System.Drawing.Size(64, 52)
        btnShowMarkers_MarkersShow.Text = "Affichage des repères"
        '
        'mnuShowLineMarkers_MarkersShow
        '
        mnuShowLineMarkers_MarkersShow.Checked = True
        mnuShowLineMarkers_MarkersShow.CheckState = System.Windows.Forms.CheckState.Checked
        mnuShowLineMarkers_MarkersShow.Name = "mnuShowLineMarkers_MarkersShow"
        mnuShowLineMarkers_MarkersShow.Size = New System.Drawing.Size(229, 22)
        mnuShowLineMarkers_MarkersShow.Text = "Montrer les numéros de ligne"
        '
        'mnuShowGenericMarkers_MarkersShow
        '
        mnuShowGenericMarkers_MarkersShow.Checked = True
        mnuShowGenericMarkers_MarkersShow.CheckState = System.Windows.Forms.CheckState.Checked
        mnuShowGenericMarkers_MarkersShow.Name = "mnuShowGenericMarkers_MarkersShow"
        mnuShowGenericMarkers_MarkersShow.Size = New System.Drawing.Size(229, 22)
        mnuShowGenericMarkers_MarkersShow.Text = "Montrer les autres repères"
        '
        'btnPreviousMarker_MarkersShow
        '
        btnPreviousMarker_MarkersShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnPreviousMarker_MarkersShow.Image = My.Resources.Resources.grp_element_previous
        btnPreviousMarker_MarkersShow.ImageTransparentColor = System.Drawing.Color.Transparent
        btnPreviousMarker_MarkersShow.Name = "btnPreviousMarker_MarkersShow"
        btnPreviousMarker_MarkersShow.Size = New System.Drawing.Size(52, 52)
        btnPreviousMarker_MarkersShow.Text = "Aller au repère précédent"
        '
        'btnFindMarker_MarkersShow
        '
        btnFindMarker_MarkersShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnFindMarker_MarkersShow.Image = My.Resources.Resources.grp_element_view
        btnFindMarker_MarkersShow.ImageTransparentColor = System.Drawing.Color.Transparent
        btnFindMarker_MarkersShow.Name = "btnFindMarker_MarkersShow"
        btnFindMarker_MarkersShow.Size = New System.Drawing.Size(52, 52)
        btnFindMarker_MarkersShow.Text = "Localiser le repère"
        '
        'btnNextMarker_MarkersShow
        '
        btnNextMarker_MarkersShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnNextMarker_MarkersShow.Image = My.Resources.Resources.grp_element_next
        btnNextMarker_MarkersShow.ImageTransparentColor = System.Drawing.Color.Transparent
        btnNextMarker_MarkersShow.Name = "btnNextMarker_MarkersShow"
        btnNextMarker_MarkersShow.Size = New System.Drawing.Size(52, 52)
        btnNextMarker_MarkersShow.Text = "Aller au repère suivant"
        '
        'txtMarker_MarkersShow
        '
        txtMarker_MarkersShow.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtMarker_MarkersShow.Name = "txtMarker_MarkersShow"
        txtMarker_MarkersShow.Size = New System.Drawing.Size(250, 23)
        txtMarker_MarkersShow.TextBox.MinimumSize = New System.Drawing.Size(250, 0) ' sous Mono, la barre ne donne que sa largeur préférée (nulle)
        '
        'btnInteractivity_MarkersShow
        '
        btnInteractivity_MarkersShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnInteractivity_MarkersShow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuEnlightText_MarkersShow, mnuEnlightMarker_MarkersShow, mnuShowText_MarkersShow, ToolStripSeparator36, mnuInteractivitySettings_MarkersShow})
        btnInteractivity_MarkersShow.Enabled = False
        btnInteractivity_MarkersShow.Image = My.Resources.Resources.grp_interactivity
        btnInteractivity_MarkersShow.ImageTransparentColor = System.Drawing.Color.Transparent
        btnInteractivity_MarkersShow.Name = "btnInteractivity_MarkersShow"
        btnInteractivity_MarkersShow.Size = New System.Drawing.Size(64, 52)
        btnInteractivity_MarkersShow.Text = "Interactivité"
        btnInteractivity_MarkersShow.ToolTipText = "Interactivité"
        '
        'mnuEnlightText_MarkersShow
        '
        mnuEnlightText_MarkersShow.Name = "mnuEnlightText_MarkersShow"
        mnuEnlightText_MarkersShow.Size = New System.Drawing.Size(203, 22)
        mnuEnlightText_MarkersShow.Text = "Surligner la transcription"
        '
        'mnuEnlightMarker_MarkersShow
        '
        mnuEnlightMarker_MarkersShow.Name = "mnuEnlightMarker_MarkersShow"
        mnuEnlightMarker_MarkersShow.Size = New System.Drawing.Size(203, 22)
        mnuEnlightMarker_MarkersShow.Text = "Surligner le repère"
        '
        'mnuShowText_MarkersShow
        '
        mnuShowText_MarkersShow.Name = "mnuShowText_MarkersShow"
        mnuShowText_MarkersShow.Size = New System.Drawing.Size(203, 22)
        mnuShowText_MarkersShow.Text = "Bulle de texte"
        '
        'ToolStripSeparator36
        '
        ToolStripSeparator36.Name = "ToolStripSeparator36"
        ToolStripSeparator36.Size = New System.Drawing.Size(200, 6)
        '
        'mnuInteractivitySettings_MarkersShow
        '
        mnuInteractivitySettings_MarkersShow.Name = "mnuInteractivitySettings_MarkersShow"
        mnuInteractivitySettings_MarkersShow.Size = New System.Drawing.Size(203, 22)
        mnuInteractivitySettings_MarkersShow.Text = "Réglages"
        '
        'btnOpenLinkedText_MarkersShow
        '
        btnOpenLinkedText_MarkersShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnOpenLinkedText_MarkersShow.Enabled = False
        btnOpenLinkedText_MarkersShow.Image = My.Resources.Resources.grp_text_lock
        btnOpenLinkedText_MarkersShow.ImageTransparentColor = System.Drawing.Color.Transparent
        btnOpenLinkedText_MarkersShow.Name = "btnOpenLinkedText_MarkersShow"
        btnOpenLinkedText_MarkersShow.Size = New System.Drawing.Size(52, 52)
        btnOpenLinkedText_MarkersShow.Text = "Ouvrir la transcription liée à cette image"
        '
        'lblMarkerStatus_MarkersShow
        '
        lblMarkerStatus_MarkersShow.Enabled = False
        lblMarkerStatus_MarkersShow.Name = "lblMarkerStatus_MarkersShow"
        lblMarkerStatus_MarkersShow.Size = New System.Drawing.Size(19, 15)
        lblMarkerStatus_MarkersShow.Text = "    "
        '
        'tabAdvanced
        '
        tabAdvanced.Controls.Add(tStripAdvanced)
        tabAdvanced.Location = New System.Drawing.Point(4, 22)
        tabAdvanced.Name = "tabAdvanced"
        tabAdvanced.Padding = New System.Windows.Forms.Padding(3)
        tabAdvanced.Size = New System.Drawing.Size(590, 70)
        tabAdvanced.TabIndex = 6
        tabAdvanced.Text = "Fonctions avancées"
        tabAdvanced.UseVisualStyleBackColor = True
        '
        'tStripAdvanced
        '
        tStripAdvanced.AllowDrop = True
        tStripAdvanced.AutoSize = False
        tStripAdvanced.BackColor = System.Drawing.Color.White
        tStripAdvanced.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        tStripAdvanced.ImageScalingSize = New System.Drawing.Size(48, 48)
        tStripAdvanced.Items.AddRange(New System.Windows.Forms.ToolStripItem() {btnHelp9, btnDiagnostics_Advanced, btnImplicitUnlink_Advanced})
        tStripAdvanced.Location = New System.Drawing.Point(3, 3)
        tStripAdvanced.Name = "tStripAdvanced"
        tStripAdvanced.Size = New System.Drawing.Size(584, 55)
        tStripAdvanced.TabIndex = 4
        tStripAdvanced.Text = "Ouvrir une image"
        '
        'btnHelp9
        '
        btnHelp9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnHelp9.Image = My.Resources.Resources.grp_Help
        btnHelp9.ImageTransparentColor = System.Drawing.Color.Magenta
        btnHelp9.Name = "btnHelp9"
        btnHelp9.Size = New System.Drawing.Size(52, 52)
        btnHelp9.Visible = False
        '
        'btnDiagnostics_Advanced
        '
        btnDiagnostics_Advanced.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnDiagnostics_Advanced.Image = My.Resources.Resources.grp_textimage_view
        btnDiagnostics_Advanced.ImageTransparentColor = System.Drawing.Color.Magenta
        btnDiagnostics_Advanced.Name = "btnDiagnostics_Advanced"
        btnDiagnostics_Advanced.Size = New System.Drawing.Size(52, 52)
        btnDiagnostics_Advanced.ToolTipText = "Vérifier les relations entre images et repères"
        '
        'btnImplicitUnlink_Advanced
        '
        btnImplicitUnlink_Advanced.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnImplicitUnlink_Advanced.Enabled = False
        btnImplicitUnlink_Advanced.Image = My.Resources.Resources.grp_textimageunlink
        btnImplicitUnlink_Advanced.ImageTransparentColor = System.Drawing.Color.Magenta
        btnImplicitUnlink_Advanced.Name = "btnImplicitUnlink_Advanced"
        btnImplicitUnlink_Advanced.Size = New System.Drawing.Size(52, 52)
        btnImplicitUnlink_Advanced.Text = "Rompre le lien avec le texte"
        '
        'pnlTools
        '
        pnlTools.Anchor = System.Windows.Forms.AnchorStyles.Top
        pnlTools.AutoScroll = True
        pnlTools.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        pnlTools.Controls.Add(btnCloseTools)
        pnlTools.Controls.Add(pnlStrip)
        pnlTools.Controls.Add(pnlBusy)
        pnlTools.Controls.Add(pnlPreview)
        pnlTools.Controls.Add(pctGeometryPreview)
        pnlTools.Controls.Add(tabTools)
        pnlTools.Location = New System.Drawing.Point(482, -200)
        pnlTools.Name = "pnlTools"
        pnlTools.Size = New System.Drawing.Size(315, 879)
        pnlTools.TabIndex = 5
        pnlTools.Visible = False
        '
        'btnCloseTools
        '
        btnCloseTools.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnCloseTools.Location = New System.Drawing.Point(-1, 0)
        btnCloseTools.Name = "btnCloseTools"
        btnCloseTools.Size = New System.Drawing.Size(14, 517)
        btnCloseTools.TabIndex = 8
        btnCloseTools.Text = ">"
        btnCloseTools.UseVisualStyleBackColor = False
        '
        'pnlStrip
        '
        pnlStrip.Controls.Add(tStripImageProcess)
        pnlStrip.Location = New System.Drawing.Point(14, 265)
        pnlStrip.Name = "pnlStrip"
        pnlStrip.Size = New System.Drawing.Size(281, 56)
        pnlStrip.TabIndex = 5
        '
        'tStripImageProcess
        '
        tStripImageProcess.AutoSize = False
        tStripImageProcess.BackColor = System.Drawing.Color.White
        tStripImageProcess.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        tStripImageProcess.ImageScalingSize = New System.Drawing.Size(48, 48)
        tStripImageProcess.Items.AddRange(New System.Windows.Forms.ToolStripItem() {btnUndo, btnRedo, btnLeaveSettings, btnKeepSettings, btnSaveSettings, btnLoadSettings, btnManageSettings, btnHelp10})
        tStripImageProcess.Location = New System.Drawing.Point(0, 0)
        tStripImageProcess.Name = "tStripImageProcess"
        tStripImageProcess.Size = New System.Drawing.Size(281, 55)
        tStripImageProcess.TabIndex = 4
        tStripImageProcess.Text = "ToolStrip1"
        '
        'btnUndo
        '
        btnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnUndo.Enabled = False
        btnUndo.Image = My.Resources.Resources.grp_previous_settings
        btnUndo.ImageTransparentColor = System.Drawing.Color.Transparent
        btnUndo.Name = "btnUndo"
        btnUndo.Size = New System.Drawing.Size(52, 52)
        btnUndo.Text = "Réglage précédent"
        btnUndo.ToolTipText = "Réglage précédent"
        '
        'btnRedo
        '
        btnRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnRedo.Enabled = False
        btnRedo.Image = My.Resources.Resources.grp_next_settings
        btnRedo.ImageTransparentColor = System.Drawing.Color.Transparent
        btnRedo.Name = "btnRedo"
        btnRedo.Size = New System.Drawing.Size(52, 52)
        btnRedo.Text = "Réglage suivant"
        '
        'btnLeaveSettings
        '
        btnLeaveSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnLeaveSettings.Image = My.Resources.Resources.grp_settings_unlock
        btnLeaveSettings.ImageTransparentColor = System.Drawing.Color.Transparent
        btnLeaveSettings.Name = "btnLeaveSettings"
        btnLeaveSettings.Size = New System.Drawing.Size(52, 52)
        btnLeaveSettings.Text = "Garder les réglages"
        '
        'btnKeepSettings
        '
        btnKeepSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnKeepSettings.Image = My.Resources.Resources.grp_settings_lock
        btnKeepSettings.ImageTransparentColor = System.Drawing.Color.Transparent
        btnKeepSettings.Name = "btnKeepSettings"
        btnKeepSettings.Size = New System.Drawing.Size(52, 52)
        btnKeepSettings.Text = "Ne pas garder les mêmes réglages"
        btnKeepSettings.ToolTipText = "Ne pas garder les mêmes réglages"
        btnKeepSettings.Visible = False
        '
        'btnSaveSettings
        '
        btnSaveSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnSaveSettings.Image = My.Resources.Resources.grp_disk_blue
        btnSaveSettings.ImageTransparentColor = System.Drawing.Color.Transparent
        btnSaveSettings.Name = "btnSaveSettings"
        btnSaveSettings.Size = New System.Drawing.Size(52, 52)
        btnSaveSettings.Text = "Enregistrer les réglages"
        '
        'btnLoadSettings
        '
        btnLoadSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnLoadSettings.Image = My.Resources.Resources.grp_folder_out
        btnLoadSettings.ImageTransparentColor = System.Drawing.Color.Transparent
        btnLoadSettings.Name = "btnLoadSettings"
        btnLoadSettings.Size = New System.Drawing.Size(52, 52)
        btnLoadSettings.Text = "Charger des réglages"
        '
        'btnManageSettings
        '
        btnManageSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnManageSettings.Image = My.Resources.Resources.grp_settings_manage
        btnManageSettings.ImageTransparentColor = System.Drawing.Color.Transparent
        btnManageSettings.Name = "btnManageSettings"
        btnManageSettings.Size = New System.Drawing.Size(52, 52)
        btnManageSettings.Text = "Gérer les réglages"
        btnManageSettings.Visible = False
        '
        'btnHelp10
        '
        btnHelp10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        btnHelp10.Image = My.Resources.Resources.grp_Help
        btnHelp10.ImageTransparentColor = System.Drawing.Color.Magenta
        btnHelp10.Name = "btnHelp10"
        btnHelp10.Size = New System.Drawing.Size(52, 52)
        btnHelp10.Visible = False
        '
        'pnlBusy
        '
        pnlBusy.BackColor = System.Drawing.Color.Transparent
        pnlBusy.BackgroundImage = My.Resources.Resources.grp_nav_plain_red
        pnlBusy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        pnlBusy.Location = New System.Drawing.Point(100, 100)
        pnlBusy.Name = "pnlBusy"
        pnlBusy.Size = New System.Drawing.Size(48, 48)
        pnlBusy.TabIndex = 3
        pnlBusy.Visible = False
        '
        'pnlPreview
        '
        pnlPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        pnlPreview.Location = New System.Drawing.Point(29, 3)
        pnlPreview.Name = "pnlPreview"
        pnlPreview.Size = New System.Drawing.Size(256, 256)
        pnlPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        pnlPreview.TabIndex = 2
        pnlPreview.TabStop = False
        '
        'pctGeometryPreview
        '
        pctGeometryPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        pctGeometryPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        pctGeometryPreview.Location = New System.Drawing.Point(29, 5)
        pctGeometryPreview.Name = "pctGeometryPreview"
        pctGeometryPreview.Size = New System.Drawing.Size(167, 167)
        pctGeometryPreview.TabIndex = 7
        pctGeometryPreview.TabStop = False
        pctGeometryPreview.Visible = False
        '
        'tabTools
        '
        tabTools.Controls.Add(tabEssential)
        tabTools.Controls.Add(tabPageContrast)
        tabTools.Controls.Add(tabPageLight)
        tabTools.Controls.Add(tabMeasure)
        tabTools.Controls.Add(tabFilters)
        tabTools.Controls.Add(tabInk)
        tabTools.Controls.Add(tabContrastByZones)
        tabTools.Controls.Add(tabGeometry)
        tabTools.Location = New System.Drawing.Point(19, 327)
        tabTools.Name = "tabTools"
        tabTools.SelectedIndex = 0
        tabTools.Size = New System.Drawing.Size(271, 547)
        tabTools.TabIndex = 1
        '
        'tabEssential
        '
        tabEssential.BackColor = System.Drawing.SystemColors.ButtonFace
        tabEssential.Controls.Add(btnHelp20)
        tabEssential.Controls.Add(lblDark)
        tabEssential.Controls.Add(lblLight)
        tabEssential.Controls.Add(lblLightNeutral)
        tabEssential.Controls.Add(trbLumOffset)
        tabEssential.Controls.Add(btnSettingsDefault_Essential)
        tabEssential.Controls.Add(lblFilterSharpness)
        tabEssential.Controls.Add(lblGrain)
        tabEssential.Controls.Add(lblContrast)
        tabEssential.Controls.Add(lblTransparency)
        tabEssential.Controls.Add(lblFilterNeutral)
        tabEssential.Controls.Add(lblContrastNeutral)
        tabEssential.Controls.Add(trbFilter)
        tabEssential.Controls.Add(trbCombinedContrast)
        tabEssential.Controls.Add(lblAutoSet)
        tabEssential.Controls.Add(btnAutoExposure_Essential)
        tabEssential.Location = New System.Drawing.Point(4, 22)
        tabEssential.Name = "tabEssential"
        tabEssential.Padding = New System.Windows.Forms.Padding(3)
        tabEssential.Size = New System.Drawing.Size(263, 521)
        tabEssential.TabIndex = 7
        tabEssential.Text = "Essentiel"
        '
        'btnHelp20
        '
        btnHelp20.BackColor = System.Drawing.Color.White
        btnHelp20.BackgroundImage = My.Resources.Resources.grp_Help
        btnHelp20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        btnHelp20.Location = New System.Drawing.Point(9, 289)
        btnHelp20.Name = "btnHelp20"
        btnHelp20.Size = New System.Drawing.Size(62, 63)
        btnHelp20.TabIndex = 28
        btnHelp20.UseVisualStyleBackColor = False
        btnHelp20.Visible = False
        '
        'lblDark
        '
        lblDark.AutoSize = True
        lblDark.Location = New System.Drawing.Point(6, 201)
        lblDark.Name = "lblDark"
        lblDark.Size = New System.Drawing.Size(43, 13)
        lblDark.TabIndex = 27
        lblDark.Text = "Sombre"
        '
        'lblLight
        '
        lblLight.AutoSize = True
        lblLight.Location = New System.Drawing.Point(230, 201)
        lblLight.Name = "lblLight"
        lblLight.Size = New System.Drawing.Size(27, 13)
        lblLight.TabIndex = 26
        lblLight.Text = "Clair"
        '
        'lblLightNeutral
        '
        lblLightNeutral.AutoSize = True
        lblLightNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblLightNeutral.Location = New System.Drawing.Point(114, 201)
        lblLightNeutral.Name = "lblLightNeutral"
        lblLightNeutral.Size = New System.Drawing.Size(43, 13)
        lblLightNeutral.TabIndex = 25
        lblLightNeutral.Text = "neutre"
        '
        'trbLumOffset
        '
        trbLumOffset.Location = New System.Drawing.Point(6, 166)
        trbLumOffset.Maximum = 50
        trbLumOffset.Minimum = -50
        trbLumOffset.Name = "trbLumOffset"
        trbLumOffset.Size = New System.Drawing.Size(251, 45)
        trbLumOffset.TabIndex = 24
        trbLumOffset.TickFrequency = 5
        trbLumOffset.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'btnSettingsDefault_Essential
        '
        btnSettingsDefault_Essential.BackColor = System.Drawing.Color.White
        btnSettingsDefault_Essential.BackgroundImage = My.Resources.Resources.grp_lightbulb
        btnSettingsDefault_Essential.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        btnSettingsDefault_Essential.Location = New System.Drawing.Point(195, 6)
        btnSettingsDefault_Essential.Name = "btnSettingsDefault_Essential"
        btnSettingsDefault_Essential.Size = New System.Drawing.Size(62, 63)
        btnSettingsDefault_Essential.TabIndex = 23
        btnSettingsDefault_Essential.UseVisualStyleBackColor = False
        '
        'lblFilterSharpness
        '
        lblFilterSharpness.AutoSize = True
        lblFilterSharpness.Location = New System.Drawing.Point(215, 270)
        lblFilterSharpness.Name = "lblFilterSharpness"
        lblFilterSharpness.Size = New System.Drawing.Size(42, 13)
        lblFilterSharpness.TabIndex = 22
        lblFilterSharpness.Text = "Netteté"
        '
        'lblGrain
        '
        lblGrain.AutoSize = True
        lblGrain.Location = New System.Drawing.Point(6, 270)
        lblGrain.Name = "lblGrain"
        lblGrain.Size = New System.Drawing.Size(32, 13)
        lblGrain.TabIndex = 21
        lblGrain.Text = "Grain"
        '
        'lblContrast
        '
        lblContrast.AutoSize = True
        lblContrast.Location = New System.Drawing.Point(205, 133)
        lblContrast.Name = "lblContrast"
        lblContrast.Size = New System.Drawing.Size(52, 13)
        lblContrast.TabIndex = 20
        lblContrast.Text = "Contraste"
        '
        'lblTransparency
        '
        lblTransparency.AutoSize = True
        lblTransparency.Location = New System.Drawing.Point(6, 133)
        lblTransparency.Name = "lblTransparency"
        lblTransparency.Size = New System.Drawing.Size(78, 13)
        lblTransparency.TabIndex = 19
        lblTransparency.Text = "Transparences"
        '
        'lblFilterNeutral
        '
        lblFilterNeutral.AutoSize = True
        lblFilterNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblFilterNeutral.Location = New System.Drawing.Point(114, 270)
        lblFilterNeutral.Name = "lblFilterNeutral"
        lblFilterNeutral.Size = New System.Drawing.Size(43, 13)
        lblFilterNeutral.TabIndex = 18
        lblFilterNeutral.Text = "neutre"
        '
        'lblContrastNeutral
        '
        lblContrastNeutral.AutoSize = True
        lblContrastNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblContrastNeutral.Location = New System.Drawing.Point(114, 133)
        lblContrastNeutral.Name = "lblContrastNeutral"
        lblContrastNeutral.Size = New System.Drawing.Size(43, 13)
        lblContrastNeutral.TabIndex = 17
        lblContrastNeutral.Text = "neutre"
        '
        'trbFilter
        '
        trbFilter.Location = New System.Drawing.Point(6, 238)
        trbFilter.Maximum = 50
        trbFilter.Minimum = -50
        trbFilter.Name = "trbFilter"
        trbFilter.Size = New System.Drawing.Size(251, 45)
        trbFilter.TabIndex = 16
        trbFilter.TickFrequency = 5
        trbFilter.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'trbCombinedContrast
        '
        trbCombinedContrast.Location = New System.Drawing.Point(6, 101)
        trbCombinedContrast.Maximum = 100
        trbCombinedContrast.Minimum = -100
        trbCombinedContrast.Name = "trbCombinedContrast"
        trbCombinedContrast.Size = New System.Drawing.Size(251, 45)
        trbCombinedContrast.TabIndex = 15
        trbCombinedContrast.TickFrequency = 5
        trbCombinedContrast.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'lblAutoSet
        '
        lblAutoSet.AutoSize = True
        lblAutoSet.Location = New System.Drawing.Point(6, 31)
        lblAutoSet.Name = "lblAutoSet"
        lblAutoSet.Size = New System.Drawing.Size(108, 13)
        lblAutoSet.TabIndex = 13
        lblAutoSet.Text = "Réglage automatique"
        '
        'btnAutoExposure_Essential
        '
        btnAutoExposure_Essential.BackColor = System.Drawing.Color.White
        btnAutoExposure_Essential.BackgroundImage = My.Resources.Resources.grp_lightbulb_on
        btnAutoExposure_Essential.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        btnAutoExposure_Essential.Location = New System.Drawing.Point(127, 6)
        btnAutoExposure_Essential.Name = "btnAutoExposure_Essential"
        btnAutoExposure_Essential.Size = New System.Drawing.Size(62, 63)
        btnAutoExposure_Essential.TabIndex = 12
        btnAutoExposure_Essential.UseVisualStyleBackColor = False
        '
        'tabPageContrast
        '
        tabPageContrast.BackColor = System.Drawing.SystemColors.Control
        tabPageContrast.Controls.Add(btnHelp21)
        tabPageContrast.Controls.Add(chkAdvancedContrast)
        tabPageContrast.Controls.Add(cmbStepsShape)
        tabPageContrast.Controls.Add(pnlContrast)
        tabPageContrast.Controls.Add(cmbCtrSingleLaw)
        tabPageContrast.Controls.Add(rdContrastBySteps)
        tabPageContrast.Controls.Add(rdContrastSimple)
        tabPageContrast.Controls.Add(extSlBandWidth)
        tabPageContrast.Controls.Add(extSlContrastSimple)
        tabPageContrast.Location = New System.Drawing.Point(4, 22)
        tabPageContrast.Name = "tabPageContrast"
        tabPageContrast.Padding = New System.Windows.Forms.Padding(3)
        tabPageContrast.Size = New System.Drawing.Size(263, 521)
        tabPageContrast.TabIndex = 0
        tabPageContrast.Text = "Contraste"
        '
        'btnHelp21
        '
        btnHelp21.BackColor = System.Drawing.Color.White
        btnHelp21.BackgroundImage = My.Resources.Resources.grp_Help
        btnHelp21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        btnHelp21.Location = New System.Drawing.Point(7, 455)
        btnHelp21.Name = "btnHelp21"
        btnHelp21.Size = New System.Drawing.Size(62, 63)
        btnHelp21.TabIndex = 29
        btnHelp21.UseVisualStyleBackColor = False
        btnHelp21.Visible = False
        '
        'chkAdvancedContrast
        '
        chkAdvancedContrast.AutoSize = True
        chkAdvancedContrast.Location = New System.Drawing.Point(109, 7)
        chkAdvancedContrast.Name = "chkAdvancedContrast"
        chkAdvancedContrast.Size = New System.Drawing.Size(115, 17)
        chkAdvancedContrast.TabIndex = 7
        chkAdvancedContrast.Text = "Réglages avancés"
        chkAdvancedContrast.UseVisualStyleBackColor = True
        '
        'cmbStepsShape
        '
        cmbStepsShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbStepsShape.FormattingEnabled = True
        cmbStepsShape.Items.AddRange(New Object() {"Paliers", "Lignes", "Courbes"})
        cmbStepsShape.Location = New System.Drawing.Point(6, 173)
        cmbStepsShape.Name = "cmbStepsShape"
        cmbStepsShape.Size = New System.Drawing.Size(251, 21)
        cmbStepsShape.TabIndex = 5
        cmbStepsShape.Visible = False
        '
        'pnlContrast
        '
        pnlContrast.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        pnlContrast.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        pnlContrast.Location = New System.Drawing.Point(7, 200)
        pnlContrast.Name = "pnlContrast"
        pnlContrast.Size = New System.Drawing.Size(255, 255)
        pnlContrast.TabIndex = 4
        pnlContrast.Visible = False
        '
        'cmbCtrSingleLaw
        '
        cmbCtrSingleLaw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbCtrSingleLaw.FormattingEnabled = True
        cmbCtrSingleLaw.Items.AddRange(New Object() {"Linéaire", "Gamma", "Asymptotique", "Bande étroite", "Bande étroite inverse"})
        cmbCtrSingleLaw.Location = New System.Drawing.Point(6, 123)
        cmbCtrSingleLaw.Name = "cmbCtrSingleLaw"
        cmbCtrSingleLaw.Size = New System.Drawing.Size(251, 21)
        cmbCtrSingleLaw.TabIndex = 3
        '
        'rdContrastBySteps
        '
        rdContrastBySteps.AutoSize = True
        rdContrastBySteps.Location = New System.Drawing.Point(7, 150)
        rdContrastBySteps.Name = "rdContrastBySteps"
        rdContrastBySteps.Size = New System.Drawing.Size(117, 17)
        rdContrastBySteps.TabIndex = 1
        rdContrastBySteps.Text = "Réglage par plages"
        rdContrastBySteps.UseVisualStyleBackColor = True
        rdContrastBySteps.Visible = False
        '
        'rdContrastSimple
        '
        rdContrastSimple.AutoSize = True
        rdContrastSimple.Checked = True
        rdContrastSimple.Location = New System.Drawing.Point(6, 6)
        rdContrastSimple.Name = "rdContrastSimple"
        rdContrastSimple.Size = New System.Drawing.Size(97, 17)
        rdContrastSimple.TabIndex = 0
        rdContrastSimple.TabStop = True
        rdContrastSimple.Text = "Réglage simple"
        rdContrastSimple.UseVisualStyleBackColor = True
        rdContrastSimple.Visible = False
        '
        'extSlBandWidth
        '
        extSlBandWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        extSlBandWidth.decimalPoint = 0
        extSlBandWidth.displayMode = 1
        extSlBandWidth.increment = New Decimal(New Integer() {1, 0, 0, 0})
        extSlBandWidth.Location = New System.Drawing.Point(6, 77)
        extSlBandWidth.maximum = 100
        extSlBandWidth.minimum = 0
        extSlBandWidth.Name = "extSlBandWidth"
        extSlBandWidth.pText = "Largeur de bande"
        extSlBandWidth.ResetByClick = True
        extSlBandWidth.ResetValue = New Decimal(New Integer() {50, 0, 0, 0})
        extSlBandWidth.Size = New System.Drawing.Size(251, 42)
        extSlBandWidth.smallChange = 5
        extSlBandWidth.TabIndex = 6
        extSlBandWidth.tickFrequency = 10
        extSlBandWidth.tickStyle = 1
        extSlBandWidth.value = New Decimal(New Integer() {50, 0, 0, 0})
        extSlBandWidth.Visible = False
        '
        'extSlContrastSimple
        '
        extSlContrastSimple.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        extSlContrastSimple.decimalPoint = 0
        extSlContrastSimple.displayMode = 1
        extSlContrastSimple.increment = New Decimal(New Integer() {1, 0, 0, 0})
        extSlContrastSimple.Location = New System.Drawing.Point(6, 29)
        extSlContrastSimple.maximum = 100
        extSlContrastSimple.minimum = -40
        extSlContrastSimple.Name = "extSlContrastSimple"
        extSlContrastSimple.pText = "Contraste"
        extSlContrastSimple.ResetByClick = True
        extSlContrastSimple.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        extSlContrastSimple.Size = New System.Drawing.Size(252, 42)
        extSlContrastSimple.smallChange = 5
        extSlContrastSimple.TabIndex = 2
        extSlContrastSimple.tickFrequency = 10
        extSlContrastSimple.tickStyle = 1
        extSlContrastSimple.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tabPageLight
        '
        tabPageLight.BackColor = System.Drawing.SystemColors.Control
        tabPageLight.Controls.Add(btnHelp22)
        tabPageLight.Controls.Add(pnRdSelectMode)
        tabPageLight.Controls.Add(rdTransitionStrict)
        tabPageLight.Controls.Add(rdTransitionSmooth)
        tabPageLight.Controls.Add(btnShadeEnlightColorPeek)
        tabPageLight.Controls.Add(lblShadeEnlightEnlightColor)
        tabPageLight.Controls.Add(lblShadeEnlightSelectedColor)
        tabPageLight.Controls.Add(lblShadeEnlightEnlightColorShow)
        tabPageLight.Controls.Add(lblShadeEnlightSelectedColorShow)
        tabPageLight.Controls.Add(chkShadeEnlight)
        tabPageLight.Controls.Add(chkChromaScaleSymetrize)
        tabPageLight.Controls.Add(chkInvert)
        tabPageLight.Controls.Add(cmbShadesValue)
        tabPageLight.Controls.Add(chkGradesValues)
        tabPageLight.Controls.Add(btnAutoExposure)
        tabPageLight.Controls.Add(pctPeriodicScale)
        tabPageLight.Controls.Add(extSlShadeEnlightLuminosity)
        tabPageLight.Controls.Add(extSlShadeSelectivity)
        tabPageLight.Controls.Add(extSlScalePeriod)
        tabPageLight.Controls.Add(extSlSaturation)
    End Sub

End Class
