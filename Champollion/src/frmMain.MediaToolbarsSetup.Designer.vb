Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnSortMedia_Essential.Enabled = False
        Me.btnSortMedia_Essential.Image = Global.Champollion.My.Resources.Resources.grp_sort_descending
        Me.btnSortMedia_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSortMedia_Essential.Name = "btnSortMedia_Essential"
        Me.btnSortMedia_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnSortMedia_Essential.Text = "Trier les médias..."
        '
        'ToolStripSeparator52
        '
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        Me.ToolStripSeparator52.Size = New System.Drawing.Size(6, 55)
        Me.ToolStripSeparator52.Visible = False
        '
        'btnSave_Essential
        '
        Me.btnSave_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave_Essential.Enabled = False
        Me.btnSave_Essential.Image = Global.Champollion.My.Resources.Resources.grp_disk_blue
        Me.btnSave_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSave_Essential.Name = "btnSave_Essential"
        Me.btnSave_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnSave_Essential.Text = "Enregistrer l'image"
        '
        'btnFileRestore_Essential
        '
        Me.btnFileRestore_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFileRestore_Essential.Enabled = False
        Me.btnFileRestore_Essential.Image = Global.Champollion.My.Resources.Resources.grp_image_recycle
        Me.btnFileRestore_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFileRestore_Essential.Name = "btnFileRestore_Essential"
        Me.btnFileRestore_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnFileRestore_Essential.Text = "Restaurer l'image originale"
        '
        'btnPrintDocument_Essential
        '
        Me.btnPrintDocument_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrintDocument_Essential.Enabled = False
        Me.btnPrintDocument_Essential.Image = Global.Champollion.My.Resources.Resources.grp_printer
        Me.btnPrintDocument_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPrintDocument_Essential.Name = "btnPrintDocument_Essential"
        Me.btnPrintDocument_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnPrintDocument_Essential.Text = "Impression..."
        '
        'ToolStripSeparator53
        '
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        Me.ToolStripSeparator53.Size = New System.Drawing.Size(6, 55)
        Me.ToolStripSeparator53.Visible = False
        '
        'btnNumberLines_Essential
        '
        Me.btnNumberLines_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNumberLines_Essential.Enabled = False
        Me.btnNumberLines_Essential.Image = Global.Champollion.My.Resources.Resources.grp_element_new_after
        Me.btnNumberLines_Essential.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNumberLines_Essential.Name = "btnNumberLines_Essential"
        Me.btnNumberLines_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnNumberLines_Essential.Text = "Numérotation rapide des lignes"
        '
        'btnInteractivity_Essential
        '
        Me.btnInteractivity_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInteractivity_Essential.Enabled = False
        Me.btnInteractivity_Essential.Image = Global.Champollion.My.Resources.Resources.grp_interactivity
        Me.btnInteractivity_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnInteractivity_Essential.Name = "btnInteractivity_Essential"
        Me.btnInteractivity_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnInteractivity_Essential.Text = "Interactivité"
        Me.btnInteractivity_Essential.ToolTipText = "Interactivité"
        '
        'ToolStripProgressBar2
        '
        Me.ToolStripProgressBar2.Name = "ToolStripProgressBar2"
        Me.ToolStripProgressBar2.Size = New System.Drawing.Size(200, 52)
        Me.ToolStripProgressBar2.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar2.Visible = False
        '
        'tabMediaMenuAll
        '
        Me.tabMediaMenuAll.Controls.Add(Me.tStripMedia)
        Me.tabMediaMenuAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabMediaMenuAll.Location = New System.Drawing.Point(4, 22)
        Me.tabMediaMenuAll.Name = "tabMediaMenuAll"
        Me.tabMediaMenuAll.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMediaMenuAll.Size = New System.Drawing.Size(590, 70)
        Me.tabMediaMenuAll.TabIndex = 0
        Me.tabMediaMenuAll.Text = "Tout"
        Me.tabMediaMenuAll.UseVisualStyleBackColor = True
        '
        'tStripMedia
        '
        Me.tStripMedia.AllowDrop = True
        Me.tStripMedia.AutoSize = False
        Me.tStripMedia.BackColor = System.Drawing.Color.White
        Me.tStripMedia.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripMedia.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripMedia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mainProgressBar_All, Me.btnHelp1, Me.btnGraphicPeek_All, Me.btnMainSplitHorizontal_All, Me.btnMainSplitVertical_All, Me.btnZoomGlass_All, Me.btnShowTools_All, Me.btnFirstMedia_All, Me.btnPreviousMedia_All, Me.btnAddMedia_All, Me.btnNextMedia_All, Me.btnLastMedia_All, Me.sepCompare_All, Me.btnPDFImport, Me.btnImageFromClipboard_All, Me.btnScreenCapture_All, Me.btnPictureCompare_All, Me.btnSortMedia_All, Me.btnImageExternalEditor_All, Me.SepFiles_All, Me.btnSave_All, Me.btnSaveAs_All, Me.btnFileRestore_All, Me.btnPrintDocument_All, Me.sepProgress_All, Me.btnNumberMedia_All, Me.btnAutoExposure_All, Me.btnSettingsDefault_All, Me.btnNumberLines_All, Me.btnMarkers_All, Me.btnShowMarkers_All, Me.btnInteractivity_All, Me.btnSkinChoose_All, Me.btnDiagnostics, Me.btnImplicitUnlink})
        Me.tStripMedia.Location = New System.Drawing.Point(3, 3)
        Me.tStripMedia.Name = "tStripMedia"
        Me.tStripMedia.Size = New System.Drawing.Size(584, 55)
        Me.tStripMedia.TabIndex = 2
        Me.tStripMedia.Text = "Ouvrir une image"
        '
        'mainProgressBar_All
        '
        Me.mainProgressBar_All.Name = "mainProgressBar_All"
        Me.mainProgressBar_All.Size = New System.Drawing.Size(200, 52)
        Me.mainProgressBar_All.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.mainProgressBar_All.Visible = False
        '
        'btnHelp1
        '
        Me.btnHelp1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp1.Image = Global.Champollion.My.Resources.Resources.grp_Help
        Me.btnHelp1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp1.Name = "btnHelp1"
        Me.btnHelp1.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp1.Visible = False
        '
        'btnGraphicPeek_All
        '
        Me.btnGraphicPeek_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGraphicPeek_All.Enabled = False
        Me.btnGraphicPeek_All.Image = Global.Champollion.My.Resources.Resources.grp_graphPick
        Me.btnGraphicPeek_All.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGraphicPeek_All.Name = "btnGraphicPeek_All"
        Me.btnGraphicPeek_All.Size = New System.Drawing.Size(52, 52)
        Me.btnGraphicPeek_All.Text = "Prélever une graphie"
        Me.btnGraphicPeek_All.Visible = False
        '
        'btnMainSplitHorizontal_All
        '
        Me.btnMainSplitHorizontal_All.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnMainSplitHorizontal_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMainSplitHorizontal_All.Image = Global.Champollion.My.Resources.Resources.grp_window_split_hor
        Me.btnMainSplitHorizontal_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnMainSplitHorizontal_All.Name = "btnMainSplitHorizontal_All"
        Me.btnMainSplitHorizontal_All.Size = New System.Drawing.Size(52, 52)
        Me.btnMainSplitHorizontal_All.Tag = ""
        Me.btnMainSplitHorizontal_All.Text = "Disposition verticale"
        '
        'btnMainSplitVertical_All
        '
        Me.btnMainSplitVertical_All.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnMainSplitVertical_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMainSplitVertical_All.Image = Global.Champollion.My.Resources.Resources.grp_window_split_ver
        Me.btnMainSplitVertical_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnMainSplitVertical_All.Name = "btnMainSplitVertical_All"
        Me.btnMainSplitVertical_All.Size = New System.Drawing.Size(52, 52)
        Me.btnMainSplitVertical_All.Text = "Disposition horizontale"
        '
        'btnZoomGlass_All
        '
        Me.btnZoomGlass_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomGlass_All.Enabled = False
        Me.btnZoomGlass_All.Image = Global.Champollion.My.Resources.Resources.grp_image_zoomglass
        Me.btnZoomGlass_All.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomGlass_All.Name = "btnZoomGlass_All"
        Me.btnZoomGlass_All.Size = New System.Drawing.Size(52, 52)
        Me.btnZoomGlass_All.Text = "ToolStripButton1"
        '
        'btnShowTools_All
        '
        Me.btnShowTools_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShowTools_All.Enabled = False
        Me.btnShowTools_All.Image = Global.Champollion.My.Resources.Resources.grp_wrench
        Me.btnShowTools_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnShowTools_All.Name = "btnShowTools_All"
        Me.btnShowTools_All.Size = New System.Drawing.Size(52, 52)
        Me.btnShowTools_All.Text = "Afficher les outils"
        Me.btnShowTools_All.ToolTipText = "Afficher les outils"
        '
        'btnFirstMedia_All
        '
        Me.btnFirstMedia_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFirstMedia_All.Enabled = False
        Me.btnFirstMedia_All.Image = Global.Champollion.My.Resources.Resources.grp_navigate_beginning
        Me.btnFirstMedia_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFirstMedia_All.Name = "btnFirstMedia_All"
        Me.btnFirstMedia_All.Size = New System.Drawing.Size(52, 52)
        Me.btnFirstMedia_All.Text = "Premier média"
        '
        'btnPreviousMedia_All
        '
        Me.btnPreviousMedia_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPreviousMedia_All.Enabled = False
        Me.btnPreviousMedia_All.Image = Global.Champollion.My.Resources.Resources.grp_navigate_left
        Me.btnPreviousMedia_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPreviousMedia_All.Name = "btnPreviousMedia_All"
        Me.btnPreviousMedia_All.Size = New System.Drawing.Size(52, 52)
        Me.btnPreviousMedia_All.Text = "Image précédente"
        '
        'btnAddMedia_All
        '
        Me.btnAddMedia_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAddMedia_All.Image = Global.Champollion.My.Resources.Resources.grp_folder_out
        Me.btnAddMedia_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnAddMedia_All.Name = "btnAddMedia_All"
        Me.btnAddMedia_All.Size = New System.Drawing.Size(64, 52)
        Me.btnAddMedia_All.Text = "Ouvrir une image"
        '
        'btnNextMedia_All
        '
        Me.btnNextMedia_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNextMedia_All.Enabled = False
        Me.btnNextMedia_All.Image = Global.Champollion.My.Resources.Resources.grp_navigate_right
        Me.btnNextMedia_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnNextMedia_All.Name = "btnNextMedia_All"
        Me.btnNextMedia_All.Size = New System.Drawing.Size(52, 52)
        Me.btnNextMedia_All.Text = "Image suivante"
        '
        'btnLastMedia_All
        '
        Me.btnLastMedia_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLastMedia_All.Enabled = False
        Me.btnLastMedia_All.Image = Global.Champollion.My.Resources.Resources.grp_navigate_end
        Me.btnLastMedia_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnLastMedia_All.Name = "btnLastMedia_All"
        Me.btnLastMedia_All.Size = New System.Drawing.Size(52, 52)
        Me.btnLastMedia_All.Text = "Dernier média"
        '
        'sepCompare_All
        '
        Me.sepCompare_All.Name = "sepCompare_All"
        Me.sepCompare_All.Size = New System.Drawing.Size(6, 55)
        Me.sepCompare_All.Visible = False
        '
        'btnPDFImport
        '
        Me.btnPDFImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPDFImport.Image = Global.Champollion.My.Resources.Resources.grp_pdfimport
        Me.btnPDFImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPDFImport.Name = "btnPDFImport"
        Me.btnPDFImport.Size = New System.Drawing.Size(52, 52)
        Me.btnPDFImport.Text = "Importer des documents PDF"
        '
        'btnImageFromClipboard_All
        '
        Me.btnImageFromClipboard_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImageFromClipboard_All.Enabled = False
        Me.btnImageFromClipboard_All.Image = Global.Champollion.My.Resources.Resources.grp_ScreenCapture
        Me.btnImageFromClipboard_All.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImageFromClipboard_All.Name = "btnImageFromClipboard_All"
        Me.btnImageFromClipboard_All.Size = New System.Drawing.Size(52, 52)
        Me.btnImageFromClipboard_All.Text = "Capturer une image en mémoire"
        '
        'btnScreenCapture_All
        '
        Me.btnScreenCapture_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScreenCapture_All.Image = Global.Champollion.My.Resources.Resources.grp_ScreenCaptureMulti
        Me.btnScreenCapture_All.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScreenCapture_All.Name = "btnScreenCapture_All"
        Me.btnScreenCapture_All.Size = New System.Drawing.Size(52, 52)
        Me.btnScreenCapture_All.Text = "Captures d'écran"
        '
        'btnPictureCompare_All
        '
        Me.btnPictureCompare_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPictureCompare_All.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainDisplayNormal_All, Me.mnuMainDisplayVCompare_All, Me.mnuMainDisplayHCompare_All})
        Me.btnPictureCompare_All.Enabled = False
        Me.btnPictureCompare_All.Image = Global.Champollion.My.Resources.Resources.grp_pict_compare
        Me.btnPictureCompare_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPictureCompare_All.Name = "btnPictureCompare_All"
        Me.btnPictureCompare_All.Size = New System.Drawing.Size(64, 52)
        Me.btnPictureCompare_All.Text = "Affichage"
        '
        'mnuMainDisplayNormal_All
        '
        Me.mnuMainDisplayNormal_All.Checked = True
        Me.mnuMainDisplayNormal_All.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMainDisplayNormal_All.Name = "mnuMainDisplayNormal_All"
        Me.mnuMainDisplayNormal_All.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayNormal_All.Text = "Affichage simple"
        '
        'mnuMainDisplayVCompare_All
        '
        Me.mnuMainDisplayVCompare_All.Name = "mnuMainDisplayVCompare_All"
        Me.mnuMainDisplayVCompare_All.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayVCompare_All.Text = "Comparer - Vertical"
        '
        'mnuMainDisplayHCompare_All
        '
        Me.mnuMainDisplayHCompare_All.Name = "mnuMainDisplayHCompare_All"
        Me.mnuMainDisplayHCompare_All.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayHCompare_All.Text = "Comparer - Horizontal"
        '
        'btnSortMedia_All
        '
        Me.btnSortMedia_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSortMedia_All.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMediaSortByName_All, Me.mnuMediaSortByType_All, Me.mnuMediaSortByDate_All, Me.mnuMediaSortBySize_All, Me.ToolStripSeparator1, Me.mnuMediaList_All})
        Me.btnSortMedia_All.Enabled = False
        Me.btnSortMedia_All.Image = Global.Champollion.My.Resources.Resources.grp_sort_descending
        Me.btnSortMedia_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSortMedia_All.Name = "btnSortMedia_All"
        Me.btnSortMedia_All.Size = New System.Drawing.Size(64, 52)
        Me.btnSortMedia_All.Text = "Trier les médias..."
        '
        'mnuMediaSortByName_All
        '
        Me.mnuMediaSortByName_All.Enabled = False
        Me.mnuMediaSortByName_All.Name = "mnuMediaSortByName_All"
        Me.mnuMediaSortByName_All.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByName_All.Text = "Trier par nom"
        '
        'mnuMediaSortByType_All
        '
        Me.mnuMediaSortByType_All.Enabled = False
        Me.mnuMediaSortByType_All.Name = "mnuMediaSortByType_All"
        Me.mnuMediaSortByType_All.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByType_All.Text = "Trier par type"
        '
        'mnuMediaSortByDate_All
        '
        Me.mnuMediaSortByDate_All.Enabled = False
        Me.mnuMediaSortByDate_All.Name = "mnuMediaSortByDate_All"
        Me.mnuMediaSortByDate_All.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByDate_All.Text = "Trier par date"
        '
        'mnuMediaSortBySize_All
        '
        Me.mnuMediaSortBySize_All.Enabled = False
        Me.mnuMediaSortBySize_All.Name = "mnuMediaSortBySize_All"
        Me.mnuMediaSortBySize_All.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortBySize_All.Text = "Trier par taille"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(141, 6)
        '
        'mnuMediaList_All
        '
        Me.mnuMediaList_All.Name = "mnuMediaList_All"
        Me.mnuMediaList_All.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaList_All.Text = "Liste ..."
        '
        'btnImageExternalEditor_All
        '
        Me.btnImageExternalEditor_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImageExternalEditor_All.Enabled = False
        Me.btnImageExternalEditor_All.Image = Global.Champollion.My.Resources.Resources.grp_pens
        Me.btnImageExternalEditor_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnImageExternalEditor_All.Name = "btnImageExternalEditor_All"
        Me.btnImageExternalEditor_All.Size = New System.Drawing.Size(52, 52)
        Me.btnImageExternalEditor_All.Text = "Ouvrir l'éditeur d'image externe"
        '
        'SepFiles_All
        '
        Me.SepFiles_All.Name = "SepFiles_All"
        Me.SepFiles_All.Size = New System.Drawing.Size(6, 55)
        Me.SepFiles_All.Visible = False
        '
        'btnSave_All
        '
        Me.btnSave_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave_All.Enabled = False
        Me.btnSave_All.Image = Global.Champollion.My.Resources.Resources.grp_disk_blue
        Me.btnSave_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSave_All.Name = "btnSave_All"
        Me.btnSave_All.Size = New System.Drawing.Size(52, 52)
        Me.btnSave_All.Text = "Enregistrer l'image"
        '
        'btnSaveAs_All
        '
        Me.btnSaveAs_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSaveAs_All.Enabled = False
        Me.btnSaveAs_All.Image = Global.Champollion.My.Resources.Resources.grp_save_as
        Me.btnSaveAs_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSaveAs_All.Name = "btnSaveAs_All"
        Me.btnSaveAs_All.Size = New System.Drawing.Size(52, 52)
        Me.btnSaveAs_All.Text = "Enregistrer sous..."
        '
        'btnFileRestore_All
        '
        Me.btnFileRestore_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFileRestore_All.Enabled = False
        Me.btnFileRestore_All.Image = Global.Champollion.My.Resources.Resources.grp_image_recycle
        Me.btnFileRestore_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFileRestore_All.Name = "btnFileRestore_All"
        Me.btnFileRestore_All.Size = New System.Drawing.Size(52, 52)
        Me.btnFileRestore_All.Text = "Restaurer l'image originale"
        '
        'btnPrintDocument_All
        '
        Me.btnPrintDocument_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrintDocument_All.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocPageSetup_All, Me.mnuDocPrintPreview_All, Me.mnuDocPrint_All})
        Me.btnPrintDocument_All.Enabled = False
        Me.btnPrintDocument_All.Image = Global.Champollion.My.Resources.Resources.grp_printer
        Me.btnPrintDocument_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPrintDocument_All.Name = "btnPrintDocument_All"
        Me.btnPrintDocument_All.Size = New System.Drawing.Size(64, 52)
        Me.btnPrintDocument_All.Text = "Impression..."
        '
        'mnuDocPageSetup_All
        '
        Me.mnuDocPageSetup_All.Name = "mnuDocPageSetup_All"
        Me.mnuDocPageSetup_All.Size = New System.Drawing.Size(205, 22)
        Me.mnuDocPageSetup_All.Text = "Mise en page"
        '
        'mnuDocPrintPreview_All
        '
        Me.mnuDocPrintPreview_All.Name = "mnuDocPrintPreview_All"
        Me.mnuDocPrintPreview_All.Size = New System.Drawing.Size(205, 22)
        Me.mnuDocPrintPreview_All.Text = "Aperçu avant impression"
        '
        'mnuDocPrint_All
        '
        Me.mnuDocPrint_All.Name = "mnuDocPrint_All"
        Me.mnuDocPrint_All.Size = New System.Drawing.Size(205, 22)
        Me.mnuDocPrint_All.Text = "Impression"
        '
        'sepProgress_All
        '
        Me.sepProgress_All.Name = "sepProgress_All"
        Me.sepProgress_All.Size = New System.Drawing.Size(6, 55)
        Me.sepProgress_All.Visible = False
        '
        'btnNumberMedia_All
        '
        Me.btnNumberMedia_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNumberMedia_All.Enabled = False
        Me.btnNumberMedia_All.Image = Global.Champollion.My.Resources.Resources.grp_linecount
        Me.btnNumberMedia_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnNumberMedia_All.Name = "btnNumberMedia_All"
        Me.btnNumberMedia_All.Size = New System.Drawing.Size(52, 52)
        Me.btnNumberMedia_All.Text = "Numérotation automatique des lignes"
        Me.btnNumberMedia_All.Visible = False
        '
        'btnAutoExposure_All
        '
        Me.btnAutoExposure_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAutoExposure_All.Enabled = False
        Me.btnAutoExposure_All.Image = Global.Champollion.My.Resources.Resources.grp_lightbulb_on
        Me.btnAutoExposure_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnAutoExposure_All.Name = "btnAutoExposure_All"
        Me.btnAutoExposure_All.Size = New System.Drawing.Size(52, 52)
        Me.btnAutoExposure_All.Text = "Exposition automatique"
        '
        'btnSettingsDefault_All
        '
        Me.btnSettingsDefault_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSettingsDefault_All.Enabled = False
        Me.btnSettingsDefault_All.Image = Global.Champollion.My.Resources.Resources.grp_lightbulb
        Me.btnSettingsDefault_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSettingsDefault_All.Name = "btnSettingsDefault_All"
        Me.btnSettingsDefault_All.Size = New System.Drawing.Size(52, 52)
        Me.btnSettingsDefault_All.Text = "Remettre les réglages à zéro"
        '
        'btnNumberLines_All
        '
        Me.btnNumberLines_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNumberLines_All.Enabled = False
        Me.btnNumberLines_All.Image = Global.Champollion.My.Resources.Resources.grp_element_new_after
        Me.btnNumberLines_All.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNumberLines_All.Name = "btnNumberLines_All"
        Me.btnNumberLines_All.Size = New System.Drawing.Size(52, 52)
        Me.btnNumberLines_All.Text = "Numérotation rapide des lignes"
        '
        'btnMarkers_All
        '
        Me.btnMarkers_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMarkers_All.Enabled = False
        Me.btnMarkers_All.Image = Global.Champollion.My.Resources.Resources.grp_element
        Me.btnMarkers_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnMarkers_All.Name = "btnMarkers_All"
        Me.btnMarkers_All.Size = New System.Drawing.Size(52, 52)
        Me.btnMarkers_All.Text = "Repères"
        Me.btnMarkers_All.Visible = False
        '
        'btnShowMarkers_All
        '
        Me.btnShowMarkers_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShowMarkers_All.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowLineMarkers_All, Me.mnuShowGenericMarkers_All})
        Me.btnShowMarkers_All.Enabled = False
        Me.btnShowMarkers_All.Image = Global.Champollion.My.Resources.Resources.grp_element_copy
        Me.btnShowMarkers_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnShowMarkers_All.Name = "btnShowMarkers_All"
        Me.btnShowMarkers_All.Size = New System.Drawing.Size(64, 52)
        Me.btnShowMarkers_All.Text = "Affichage des repères"
        '
        'mnuShowLineMarkers_All
        '
        Me.mnuShowLineMarkers_All.Checked = True
        Me.mnuShowLineMarkers_All.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuShowLineMarkers_All.Name = "mnuShowLineMarkers_All"
        Me.mnuShowLineMarkers_All.Size = New System.Drawing.Size(229, 22)
        Me.mnuShowLineMarkers_All.Text = "Montrer les numéros de ligne"
        '
        'mnuShowGenericMarkers_All
        '
        Me.mnuShowGenericMarkers_All.Checked = True
        Me.mnuShowGenericMarkers_All.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuShowGenericMarkers_All.Name = "mnuShowGenericMarkers_All"
        Me.mnuShowGenericMarkers_All.Size = New System.Drawing.Size(229, 22)
        Me.mnuShowGenericMarkers_All.Text = "Montrer les autres repères"
        '
        'btnInteractivity_All
        '
        Me.btnInteractivity_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInteractivity_All.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEnlightText_All, Me.mnuEnlightMarker_All, Me.mnuShowText_All, Me.ToolStripSeparator35, Me.mnuInteractivitySettings_All})
        Me.btnInteractivity_All.Enabled = False
        Me.btnInteractivity_All.Image = Global.Champollion.My.Resources.Resources.grp_interactivity
        Me.btnInteractivity_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnInteractivity_All.Name = "btnInteractivity_All"
        Me.btnInteractivity_All.Size = New System.Drawing.Size(64, 52)
        Me.btnInteractivity_All.Text = "Interactivité"
        Me.btnInteractivity_All.ToolTipText = "Interactivité"
        '
        'mnuEnlightText_All
        '
        Me.mnuEnlightText_All.Name = "mnuEnlightText_All"
        Me.mnuEnlightText_All.Size = New System.Drawing.Size(203, 22)
        Me.mnuEnlightText_All.Text = "Surligner la transcription"
        '
        'mnuEnlightMarker_All
        '
        Me.mnuEnlightMarker_All.Name = "mnuEnlightMarker_All"
        Me.mnuEnlightMarker_All.Size = New System.Drawing.Size(203, 22)
        Me.mnuEnlightMarker_All.Text = "Surligner le repère"
        '
        'mnuShowText_All
        '
        Me.mnuShowText_All.Name = "mnuShowText_All"
        Me.mnuShowText_All.Size = New System.Drawing.Size(203, 22)
        Me.mnuShowText_All.Text = "Bulle de texte"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(200, 6)
        '
        'mnuInteractivitySettings_All
        '
        Me.mnuInteractivitySettings_All.Name = "mnuInteractivitySettings_All"
        Me.mnuInteractivitySettings_All.Size = New System.Drawing.Size(203, 22)
        Me.mnuInteractivitySettings_All.Text = "Réglages"
        '
        'btnSkinChoose_All
        '
        Me.btnSkinChoose_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSkinChoose_All.Image = CType(resources.GetObject("btnSkinChoose_All.Image"), System.Drawing.Image)
        Me.btnSkinChoose_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSkinChoose_All.Name = "btnSkinChoose_All"
        Me.btnSkinChoose_All.Size = New System.Drawing.Size(52, 52)
        Me.btnSkinChoose_All.Text = "Changer l'apparence"
        '
        'btnDiagnostics
        '
        Me.btnDiagnostics.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDiagnostics.Image = Global.Champollion.My.Resources.Resources.grp_textimage_view
        Me.btnDiagnostics.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDiagnostics.Name = "btnDiagnostics"
        Me.btnDiagnostics.Size = New System.Drawing.Size(52, 52)
        Me.btnDiagnostics.ToolTipText = "Vérifier les relations entre images et repères"
        '
        'btnImplicitUnlink
        '
        Me.btnImplicitUnlink.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImplicitUnlink.Enabled = False
        Me.btnImplicitUnlink.Image = Global.Champollion.My.Resources.Resources.grp_textimageunlink
        Me.btnImplicitUnlink.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImplicitUnlink.Name = "btnImplicitUnlink"
        Me.btnImplicitUnlink.Size = New System.Drawing.Size(52, 52)
        Me.btnImplicitUnlink.Text = "Rompre le lien avec le texte"
        '
        'tabMediaDisposition
        '
        Me.tabMediaDisposition.Controls.Add(Me.tStripDisposition)
        Me.tabMediaDisposition.Location = New System.Drawing.Point(4, 22)
        Me.tabMediaDisposition.Name = "tabMediaDisposition"
        Me.tabMediaDisposition.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMediaDisposition.Size = New System.Drawing.Size(590, 70)
        Me.tabMediaDisposition.TabIndex = 1
        Me.tabMediaDisposition.Text = "Disposition"
        Me.tabMediaDisposition.UseVisualStyleBackColor = True
        '
        'tStripDisposition
        '
        Me.tStripDisposition.AllowDrop = True
        Me.tStripDisposition.AutoSize = False
        Me.tStripDisposition.BackColor = System.Drawing.Color.White
        Me.tStripDisposition.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripDisposition.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripDisposition.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp2, Me.btnMainSplitVertical_Disposition, Me.btnMainSplitHorizontal_Disposition, Me.btnZoomGlass_Disposition, Me.btnShowTools_Disposition, Me.sepCompare_Disposition, Me.btnPictureCompare_Disposition, Me.btnSortMedia_Disposition, Me.ToolStripSeparator21, Me.btnSkinChoose_Disposition, Me.mainProgressBar_Disposition})
        Me.tStripDisposition.Location = New System.Drawing.Point(3, 3)
        Me.tStripDisposition.Name = "tStripDisposition"
        Me.tStripDisposition.Size = New System.Drawing.Size(584, 55)
        Me.tStripDisposition.TabIndex = 3
        Me.tStripDisposition.Text = "Ouvrir une image"
        '
        'btnHelp2
        '
        Me.btnHelp2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp2.Image = Global.Champollion.My.Resources.Resources.grp_Help
        Me.btnHelp2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp2.Name = "btnHelp2"
        Me.btnHelp2.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp2.Visible = False
        '
        'btnMainSplitVertical_Disposition
        '
        Me.btnMainSplitVertical_Disposition.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnMainSplitVertical_Disposition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMainSplitVertical_Disposition.Image = Global.Champollion.My.Resources.Resources.grp_window_split_ver
        Me.btnMainSplitVertical_Disposition.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnMainSplitVertical_Disposition.Name = "btnMainSplitVertical_Disposition"
        Me.btnMainSplitVertical_Disposition.Size = New System.Drawing.Size(52, 52)
        Me.btnMainSplitVertical_Disposition.Text = "Disposition Verticale"
        '
        'btnMainSplitHorizontal_Disposition
        '
        Me.btnMainSplitHorizontal_Disposition.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnMainSplitHorizontal_Disposition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMainSplitHorizontal_Disposition.Image = Global.Champollion.My.Resources.Resources.grp_window_split_hor
        Me.btnMainSplitHorizontal_Disposition.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnMainSplitHorizontal_Disposition.Name = "btnMainSplitHorizontal_Disposition"
        Me.btnMainSplitHorizontal_Disposition.Size = New System.Drawing.Size(52, 52)
        Me.btnMainSplitHorizontal_Disposition.Tag = "Disposition horizontale"
        Me.btnMainSplitHorizontal_Disposition.Text = "Disposition horizontale"
        Me.btnMainSplitHorizontal_Disposition.ToolTipText = "Disposition horizontale"
        '
        'btnZoomGlass_Disposition
        '
        Me.btnZoomGlass_Disposition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomGlass_Disposition.Enabled = False
        Me.btnZoomGlass_Disposition.Image = Global.Champollion.My.Resources.Resources.grp_image_zoomglass
        Me.btnZoomGlass_Disposition.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomGlass_Disposition.Name = "btnZoomGlass_Disposition"
        Me.btnZoomGlass_Disposition.Size = New System.Drawing.Size(52, 52)
        Me.btnZoomGlass_Disposition.Text = "Afficher la loupe"
        '
        'btnShowTools_Disposition
        '
        Me.btnShowTools_Disposition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShowTools_Disposition.Image = Global.Champollion.My.Resources.Resources.grp_wrench
        Me.btnShowTools_Disposition.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnShowTools_Disposition.Name = "btnShowTools_Disposition"
        Me.btnShowTools_Disposition.Size = New System.Drawing.Size(52, 52)
        Me.btnShowTools_Disposition.Text = "Afficher les outils"
        Me.btnShowTools_Disposition.ToolTipText = "Afficher les outils"
        Me.btnShowTools_Disposition.Visible = False
        '
        'sepCompare_Disposition
        '
        Me.sepCompare_Disposition.Name = "sepCompare_Disposition"
        Me.sepCompare_Disposition.Size = New System.Drawing.Size(6, 55)
        Me.sepCompare_Disposition.Visible = False
        '
        'btnPictureCompare_Disposition
        '
        Me.btnPictureCompare_Disposition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPictureCompare_Disposition.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainDisplayNormal_Disposition, Me.mnuMainDisplayVCompare_Disposition, Me.mnuMainDisplayHCompare_Disposition})
        Me.btnPictureCompare_Disposition.Enabled = False
        Me.btnPictureCompare_Disposition.Image = Global.Champollion.My.Resources.Resources.grp_pict_compare
        Me.btnPictureCompare_Disposition.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPictureCompare_Disposition.Name = "btnPictureCompare_Disposition"
        Me.btnPictureCompare_Disposition.Size = New System.Drawing.Size(64, 52)
        Me.btnPictureCompare_Disposition.Text = "Affichage"
        '
        'mnuMainDisplayNormal_Disposition
        '
        Me.mnuMainDisplayNormal_Disposition.Checked = True
        Me.mnuMainDisplayNormal_Disposition.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMainDisplayNormal_Disposition.Name = "mnuMainDisplayNormal_Disposition"
        Me.mnuMainDisplayNormal_Disposition.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayNormal_Disposition.Text = "Affichage simple"
        '
        'mnuMainDisplayVCompare_Disposition
        '
        Me.mnuMainDisplayVCompare_Disposition.Name = "mnuMainDisplayVCompare_Disposition"
        Me.mnuMainDisplayVCompare_Disposition.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayVCompare_Disposition.Text = "Comparer - Vertical"
        '
        'mnuMainDisplayHCompare_Disposition
        '
        Me.mnuMainDisplayHCompare_Disposition.Name = "mnuMainDisplayHCompare_Disposition"
        Me.mnuMainDisplayHCompare_Disposition.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayHCompare_Disposition.Text = "Comparer - Horizontal"
        '
        'btnSortMedia_Disposition
        '
        Me.btnSortMedia_Disposition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSortMedia_Disposition.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMediaSortByName_Disposition, Me.mnuMediaSortByType_Disposition, Me.mnuMediaSortByDate_Disposition, Me.mnuMediaSortBySize_Disposition, Me.ToolStripSeparator8, Me.mnuMediaList_Disposition})
        Me.btnSortMedia_Disposition.Enabled = False
        Me.btnSortMedia_Disposition.Image = Global.Champollion.My.Resources.Resources.grp_sort_descending
        Me.btnSortMedia_Disposition.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSortMedia_Disposition.Name = "btnSortMedia_Disposition"
        Me.btnSortMedia_Disposition.Size = New System.Drawing.Size(64, 52)
        Me.btnSortMedia_Disposition.Text = "Trier les médias..."
        '
        'mnuMediaSortByName_Disposition
        '
        Me.mnuMediaSortByName_Disposition.Enabled = False
        Me.mnuMediaSortByName_Disposition.Name = "mnuMediaSortByName_Disposition"
        Me.mnuMediaSortByName_Disposition.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByName_Disposition.Text = "Trier par nom"
        '
        'mnuMediaSortByType_Disposition
        '
        Me.mnuMediaSortByType_Disposition.Enabled = False
        Me.mnuMediaSortByType_Disposition.Name = "mnuMediaSortByType_Disposition"
        Me.mnuMediaSortByType_Disposition.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByType_Disposition.Text = "Trier par type"
        '
        'mnuMediaSortByDate_Disposition
        '
        Me.mnuMediaSortByDate_Disposition.Enabled = False
        Me.mnuMediaSortByDate_Disposition.Name = "mnuMediaSortByDate_Disposition"
        Me.mnuMediaSortByDate_Disposition.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByDate_Disposition.Text = "Trier par date"
        '
        'mnuMediaSortBySize_Disposition
        '
        Me.mnuMediaSortBySize_Disposition.Enabled = False
        Me.mnuMediaSortBySize_Disposition.Name = "mnuMediaSortBySize_Disposition"
        Me.mnuMediaSortBySize_Disposition.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortBySize_Disposition.Text = "Trier par taille"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(141, 6)
        '
        'mnuMediaList_Disposition
        '
        Me.mnuMediaList_Disposition.Name = "mnuMediaList_Disposition"
        Me.mnuMediaList_Disposition.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaList_Disposition.Text = "Liste ..."
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 55)
        Me.ToolStripSeparator21.Visible = False
        '
        'btnSkinChoose_Disposition
        '
        Me.btnSkinChoose_Disposition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSkinChoose_Disposition.Image = CType(resources.GetObject("btnSkinChoose_Disposition.Image"), System.Drawing.Image)
        Me.btnSkinChoose_Disposition.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSkinChoose_Disposition.Name = "btnSkinChoose_Disposition"
        Me.btnSkinChoose_Disposition.Size = New System.Drawing.Size(52, 52)
        Me.btnSkinChoose_Disposition.Text = "Changer l'apparence"
        '
        'mainProgressBar_Disposition
        '
        Me.mainProgressBar_Disposition.Name = "mainProgressBar_Disposition"
        Me.mainProgressBar_Disposition.Size = New System.Drawing.Size(200, 52)
        Me.mainProgressBar_Disposition.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.mainProgressBar_Disposition.Visible = False
        '
        'tabMediaList
        '
        Me.tabMediaList.Controls.Add(Me.tStripMediaList)
        Me.tabMediaList.Location = New System.Drawing.Point(4, 22)
        Me.tabMediaList.Name = "tabMediaList"
        Me.tabMediaList.Size = New System.Drawing.Size(590, 70)
        Me.tabMediaList.TabIndex = 2
        Me.tabMediaList.Text = "Liste de médias"
        Me.tabMediaList.UseVisualStyleBackColor = True
        '
        'tStripMediaList
        '
        Me.tStripMediaList.AllowDrop = True
        Me.tStripMediaList.AutoSize = False
        Me.tStripMediaList.BackColor = System.Drawing.Color.White
        Me.tStripMediaList.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripMediaList.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripMediaList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp3, Me.btnFirstMedia_mediaList, Me.btnPreviousMedia_mediaList, Me.btnAddMedia_mediaList, Me.btnNextMedia_mediaList, Me.btnLastMedia_mediaList, Me.ToolStripSeparator22, Me.btnSortMedia_mediaList, Me.ToolStripSeparator25, Me.btnPdfImport_MediaList, Me.mainProgressBar_mediaList})
        Me.tStripMediaList.Location = New System.Drawing.Point(0, 0)
        Me.tStripMediaList.Name = "tStripMediaList"
        Me.tStripMediaList.Size = New System.Drawing.Size(590, 55)
        Me.tStripMediaList.TabIndex = 3
        Me.tStripMediaList.Text = "Ouvrir une image"
        '
        'btnHelp3
        '
        Me.btnHelp3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp3.Image = Global.Champollion.My.Resources.Resources.grp_Help
        Me.btnHelp3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp3.Name = "btnHelp3"
        Me.btnHelp3.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp3.Visible = False
        '
        'btnFirstMedia_mediaList
        '
        Me.btnFirstMedia_mediaList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFirstMedia_mediaList.Enabled = False
        Me.btnFirstMedia_mediaList.Image = Global.Champollion.My.Resources.Resources.grp_navigate_beginning
        Me.btnFirstMedia_mediaList.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFirstMedia_mediaList.Name = "btnFirstMedia_mediaList"
        Me.btnFirstMedia_mediaList.Size = New System.Drawing.Size(52, 52)
        Me.btnFirstMedia_mediaList.Text = "Premier média"
        '
        'btnPreviousMedia_mediaList
        '
        Me.btnPreviousMedia_mediaList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPreviousMedia_mediaList.Enabled = False
        Me.btnPreviousMedia_mediaList.Image = Global.Champollion.My.Resources.Resources.grp_navigate_left
        Me.btnPreviousMedia_mediaList.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPreviousMedia_mediaList.Name = "btnPreviousMedia_mediaList"
        Me.btnPreviousMedia_mediaList.Size = New System.Drawing.Size(52, 52)
        Me.btnPreviousMedia_mediaList.Text = "Image précédente"
        '
        'btnAddMedia_mediaList
        '
        Me.btnAddMedia_mediaList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAddMedia_mediaList.Image = Global.Champollion.My.Resources.Resources.grp_folder_out
        Me.btnAddMedia_mediaList.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnAddMedia_mediaList.Name = "btnAddMedia_mediaList"
        Me.btnAddMedia_mediaList.Size = New System.Drawing.Size(64, 52)
        Me.btnAddMedia_mediaList.Text = "Ouvrir une image"
        '
        'btnNextMedia_mediaList
        '
        Me.btnNextMedia_mediaList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNextMedia_mediaList.Enabled = False
        Me.btnNextMedia_mediaList.Image = Global.Champollion.My.Resources.Resources.grp_navigate_right
        Me.btnNextMedia_mediaList.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnNextMedia_mediaList.Name = "btnNextMedia_mediaList"
        Me.btnNextMedia_mediaList.Size = New System.Drawing.Size(52, 52)
        Me.btnNextMedia_mediaList.Text = "Image suivante"
        '
        'btnLastMedia_mediaList
        '
        Me.btnLastMedia_mediaList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLastMedia_mediaList.Enabled = False
        Me.btnLastMedia_mediaList.Image = Global.Champollion.My.Resources.Resources.grp_navigate_end
        Me.btnLastMedia_mediaList.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnLastMedia_mediaList.Name = "btnLastMedia_mediaList"
        Me.btnLastMedia_mediaList.Size = New System.Drawing.Size(52, 52)
        Me.btnLastMedia_mediaList.Text = "Dernier média"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 55)
        Me.ToolStripSeparator22.Visible = False
        '
        'btnSortMedia_mediaList
        '
        Me.btnSortMedia_mediaList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSortMedia_mediaList.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMediaSortByName_mediaList, Me.mnuMediaSortByType_mediaList, Me.mnuMediaSortByDate_mediaList, Me.mnuMediaSortBySize_mediaList, Me.ToolStripSeparator23, Me.mnuMediaList_mediaList})
        Me.btnSortMedia_mediaList.Enabled = False
        Me.btnSortMedia_mediaList.Image = Global.Champollion.My.Resources.Resources.grp_sort_descending
        Me.btnSortMedia_mediaList.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSortMedia_mediaList.Name = "btnSortMedia_mediaList"
        Me.btnSortMedia_mediaList.Size = New System.Drawing.Size(64, 52)
        Me.btnSortMedia_mediaList.Text = "Trier les médias..."
        '
        'mnuMediaSortByName_mediaList
        '
        Me.mnuMediaSortByName_mediaList.Enabled = False
        Me.mnuMediaSortByName_mediaList.Name = "mnuMediaSortByName_mediaList"
        Me.mnuMediaSortByName_mediaList.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByName_mediaList.Text = "Trier par nom"
        '
        'mnuMediaSortByType_mediaList
        '
        Me.mnuMediaSortByType_mediaList.Enabled = False
        Me.mnuMediaSortByType_mediaList.Name = "mnuMediaSortByType_mediaList"
        Me.mnuMediaSortByType_mediaList.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByType_mediaList.Text = "Trier par type"
        '
        'mnuMediaSortByDate_mediaList
        '
        Me.mnuMediaSortByDate_mediaList.Enabled = False
        Me.mnuMediaSortByDate_mediaList.Name = "mnuMediaSortByDate_mediaList"
        Me.mnuMediaSortByDate_mediaList.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByDate_mediaList.Text = "Trier par date"
        '
        'mnuMediaSortBySize_mediaList
        '
        Me.mnuMediaSortBySize_mediaList.Enabled = False
        Me.mnuMediaSortBySize_mediaList.Name = "mnuMediaSortBySize_mediaList"
        Me.mnuMediaSortBySize_mediaList.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortBySize_mediaList.Text = "Trier par taille"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(141, 6)
        '
        'mnuMediaList_mediaList
        '
        Me.mnuMediaList_mediaList.Name = "mnuMediaList_mediaList"
        Me.mnuMediaList_mediaList.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaList_mediaList.Text = "Liste ..."
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(6, 55)
        Me.ToolStripSeparator25.Visible = False
        '
        'btnPdfImport_MediaList
        '
        Me.btnPdfImport_MediaList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPdfImport_MediaList.Image = Global.Champollion.My.Resources.Resources.grp_pdfimport
        Me.btnPdfImport_MediaList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPdfImport_MediaList.Name = "btnPdfImport_MediaList"
        Me.btnPdfImport_MediaList.Size = New System.Drawing.Size(52, 52)
        Me.btnPdfImport_MediaList.Text = "Importer des documents PDF"
        '
        'mainProgressBar_mediaList
        '
        Me.mainProgressBar_mediaList.Name = "mainProgressBar_mediaList"
        Me.mainProgressBar_mediaList.Size = New System.Drawing.Size(200, 52)
        Me.mainProgressBar_mediaList.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.mainProgressBar_mediaList.Visible = False
        '
        'tabMediaSettings
        '
        Me.tabMediaSettings.Controls.Add(Me.tStripSettings)
        Me.tabMediaSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabMediaSettings.Name = "tabMediaSettings"
        Me.tabMediaSettings.Size = New System.Drawing.Size(590, 70)
        Me.tabMediaSettings.TabIndex = 3
        Me.tabMediaSettings.Text = "Réglages"
        Me.tabMediaSettings.UseVisualStyleBackColor = True
        '
        'tStripSettings
        '
        Me.tStripSettings.AllowDrop = True
        Me.tStripSettings.AutoSize = False
        Me.tStripSettings.BackColor = System.Drawing.Color.White
        Me.tStripSettings.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripSettings.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp4, Me.btnShowTools_Settings, Me.btnPictureCompare_Settings, Me.btnFileRestore_Settings, Me.btnPrintDocument_Settings, Me.ToolStripSeparator28, Me.btnAutoExposure_Settings, Me.btnSettingsDefault_Settings, Me.mainProgressBar_Settings})
        Me.tStripSettings.Location = New System.Drawing.Point(0, 0)
        Me.tStripSettings.Name = "tStripSettings"
        Me.tStripSettings.Size = New System.Drawing.Size(590, 55)
        Me.tStripSettings.TabIndex = 3
        Me.tStripSettings.Text = "Ouvrir une image"
        '
        'btnHelp4
        '
        Me.btnHelp4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp4.Image = Global.Champollion.My.Resources.Resources.grp_Help
        Me.btnHelp4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp4.Name = "btnHelp4"
        Me.btnHelp4.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp4.Visible = False
        '
        'btnShowTools_Settings
        '
        Me.btnShowTools_Settings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShowTools_Settings.Enabled = False
        Me.btnShowTools_Settings.Image = Global.Champollion.My.Resources.Resources.grp_wrench
        Me.btnShowTools_Settings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnShowTools_Settings.Name = "btnShowTools_Settings"
        Me.btnShowTools_Settings.Size = New System.Drawing.Size(52, 52)
        Me.btnShowTools_Settings.Text = "Afficher les outils"
        Me.btnShowTools_Settings.ToolTipText = "Afficher les outils"
        '
        'btnPictureCompare_Settings
        '
        Me.btnPictureCompare_Settings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPictureCompare_Settings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainDisplayNormal_Settings, Me.mnuMainDisplayVCompare_Settings, Me.mnuMainDisplayHCompare_Settings})
        Me.btnPictureCompare_Settings.Enabled = False
        Me.btnPictureCompare_Settings.Image = Global.Champollion.My.Resources.Resources.grp_pict_compare
        Me.btnPictureCompare_Settings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPictureCompare_Settings.Name = "btnPictureCompare_Settings"
        Me.btnPictureCompare_Settings.Size = New System.Drawing.Size(64, 52)
        Me.btnPictureCompare_Settings.Text = "Affichage"
        '
        'mnuMainDisplayNormal_Settings
        '
        Me.mnuMainDisplayNormal_Settings.Checked = True
        Me.mnuMainDisplayNormal_Settings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMainDisplayNormal_Settings.Name = "mnuMainDisplayNormal_Settings"
        Me.mnuMainDisplayNormal_Settings.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayNormal_Settings.Text = "Affichage simple"
        '
        'mnuMainDisplayVCompare_Settings
        '
        Me.mnuMainDisplayVCompare_Settings.Name = "mnuMainDisplayVCompare_Settings"
        Me.mnuMainDisplayVCompare_Settings.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayVCompare_Settings.Text = "Comparer - Vertical"
        '
        'mnuMainDisplayHCompare_Settings
        '
        Me.mnuMainDisplayHCompare_Settings.Name = "mnuMainDisplayHCompare_Settings"
        Me.mnuMainDisplayHCompare_Settings.Size = New System.Drawing.Size(193, 22)
        Me.mnuMainDisplayHCompare_Settings.Text = "Comparer - Horizontal"
        '
        'btnFileRestore_Settings
        '
        Me.btnFileRestore_Settings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFileRestore_Settings.Enabled = False
        Me.btnFileRestore_Settings.Image = Global.Champollion.My.Resources.Resources.grp_document_exchange
        Me.btnFileRestore_Settings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFileRestore_Settings.Name = "btnFileRestore_Settings"
        Me.btnFileRestore_Settings.Size = New System.Drawing.Size(52, 52)
        Me.btnFileRestore_Settings.Text = "Restaurer l'image originale"
        '
        'btnPrintDocument_Settings
        '
        Me.btnPrintDocument_Settings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrintDocument_Settings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocPageSetup_Settings, Me.mnuDocPrintPreview_Settings, Me.mnuDocPrint_Settings})
        Me.btnPrintDocument_Settings.Image = Global.Champollion.My.Resources.Resources.grp_printer
        Me.btnPrintDocument_Settings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPrintDocument_Settings.Name = "btnPrintDocument_Settings"
        Me.btnPrintDocument_Settings.Size = New System.Drawing.Size(64, 52)
        Me.btnPrintDocument_Settings.Text = "Impression..."
        '
        'mnuDocPageSetup_Settings
        '
        Me.mnuDocPageSetup_Settings.Name = "mnuDocPageSetup_Settings"
        Me.mnuDocPageSetup_Settings.Size = New System.Drawing.Size(205, 22)
        Me.mnuDocPageSetup_Settings.Text = "Mise en page"
        '
        'mnuDocPrintPreview_Settings
        '
        Me.mnuDocPrintPreview_Settings.Enabled = False
        Me.mnuDocPrintPreview_Settings.Name = "mnuDocPrintPreview_Settings"
        Me.mnuDocPrintPreview_Settings.Size = New System.Drawing.Size(205, 22)
        Me.mnuDocPrintPreview_Settings.Text = "Aperçu avant impression"
        '
        'mnuDocPrint_Settings
        '
        Me.mnuDocPrint_Settings.Enabled = False
        Me.mnuDocPrint_Settings.Name = "mnuDocPrint_Settings"
        Me.mnuDocPrint_Settings.Size = New System.Drawing.Size(205, 22)
        Me.mnuDocPrint_Settings.Text = "Impression"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(6, 55)
        Me.ToolStripSeparator28.Visible = False
        '
        'btnAutoExposure_Settings
        '
        Me.btnAutoExposure_Settings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAutoExposure_Settings.Enabled = False
        Me.btnAutoExposure_Settings.Image = Global.Champollion.My.Resources.Resources.grp_lightbulb_on
        Me.btnAutoExposure_Settings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnAutoExposure_Settings.Name = "btnAutoExposure_Settings"
        Me.btnAutoExposure_Settings.Size = New System.Drawing.Size(52, 52)
        Me.btnAutoExposure_Settings.Text = "Exposition automatique"
        '
        'btnSettingsDefault_Settings
        '
        Me.btnSettingsDefault_Settings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSettingsDefault_Settings.Enabled = False
        Me.btnSettingsDefault_Settings.Image = Global.Champollion.My.Resources.Resources.grp_lightbulb
        Me.btnSettingsDefault_Settings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSettingsDefault_Settings.Name = "btnSettingsDefault_Settings"
        Me.btnSettingsDefault_Settings.Size = New System.Drawing.Size(52, 52)
        Me.btnSettingsDefault_Settings.Text = "Remettre les réglages à zéro"
        '
        'mainProgressBar_Settings
        '
        Me.mainProgressBar_Settings.Name = "mainProgressBar_Settings"
        Me.mainProgressBar_Settings.Size = New System.Drawing.Size(200, 52)
        Me.mainProgressBar_Settings.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.mainProgressBar_Settings.Visible = False
        '
        'tabMediaFiles
        '
        Me.tabMediaFiles.Controls.Add(Me.tStripMediaFiles)
        Me.tabMediaFiles.Location = New System.Drawing.Point(4, 22)
        Me.tabMediaFiles.Name = "tabMediaFiles"
        Me.tabMediaFiles.Size = New System.Drawing.Size(590, 70)
        Me.tabMediaFiles.TabIndex = 4
        Me.tabMediaFiles.Text = "Fichier"
        Me.tabMediaFiles.UseVisualStyleBackColor = True
        '
        'tStripMediaFiles
        '
        Me.tStripMediaFiles.AllowDrop = True
        Me.tStripMediaFiles.AutoSize = False
        Me.tStripMediaFiles.BackColor = System.Drawing.Color.White
        Me.tStripMediaFiles.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripMediaFiles.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripMediaFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp5, Me.btnAddMedia_mediaFiles, Me.btnSortMedia_mediaFiles, Me.ToolStripSeparator27, Me.btnImageExternalEditor_mediaFiles, Me.btnSave_mediaFiles, Me.btnSaveAs_mediaFiles, Me.btnFileRestore_mediaFiles, Me.btnPrintDocument_mediaFiles, Me.sepProgress_mediaFiles, Me.btnPDFImport_File, Me.btnImageFromClipBoard_Files, Me.btnScreenCapture_Files, Me.mainProgressBar_mediaFiles})
        Me.tStripMediaFiles.Location = New System.Drawing.Point(0, 0)
        Me.tStripMediaFiles.Name = "tStripMediaFiles"
        Me.tStripMediaFiles.Size = New System.Drawing.Size(590, 55)
        Me.tStripMediaFiles.TabIndex = 3
        Me.tStripMediaFiles.Text = "Ouvrir une image"
        '
        'btnHelp5
        '
        Me.btnHelp5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp5.Image = Global.Champollion.My.Resources.Resources.grp_Help
        Me.btnHelp5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp5.Name = "btnHelp5"
        Me.btnHelp5.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp5.Visible = False
        '
        'btnAddMedia_mediaFiles
        '
        Me.btnAddMedia_mediaFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAddMedia_mediaFiles.Image = Global.Champollion.My.Resources.Resources.grp_folder_out
        Me.btnAddMedia_mediaFiles.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnAddMedia_mediaFiles.Name = "btnAddMedia_mediaFiles"
        Me.btnAddMedia_mediaFiles.Size = New System.Drawing.Size(64, 52)
        Me.btnAddMedia_mediaFiles.Text = "Ouvrir une image"
        '
        'btnSortMedia_mediaFiles
        '
        Me.btnSortMedia_mediaFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSortMedia_mediaFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMediaSortByName_mediaFiles, Me.mnuMediaSortByType_mediaFiles, Me.mnuMediaSortByDate_mediaFiles, Me.mnuMediaSortBySize_mediaFiles, Me.ToolStripSeparator26, Me.mnuMediaList_mediaFiles})
        Me.btnSortMedia_mediaFiles.Enabled = False
        Me.btnSortMedia_mediaFiles.Image = Global.Champollion.My.Resources.Resources.grp_sort_descending
        Me.btnSortMedia_mediaFiles.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSortMedia_mediaFiles.Name = "btnSortMedia_mediaFiles"
        Me.btnSortMedia_mediaFiles.Size = New System.Drawing.Size(61, 52)
        Me.btnSortMedia_mediaFiles.Text = "Trier les médias..."
        '
        'mnuMediaSortByName_mediaFiles
        '
        Me.mnuMediaSortByName_mediaFiles.Enabled = False
        Me.mnuMediaSortByName_mediaFiles.Name = "mnuMediaSortByName_mediaFiles"
        Me.mnuMediaSortByName_mediaFiles.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByName_mediaFiles.Text = "Trier par nom"
        '
        'mnuMediaSortByType_mediaFiles
        '
        Me.mnuMediaSortByType_mediaFiles.Enabled = False
        Me.mnuMediaSortByType_mediaFiles.Name = "mnuMediaSortByType_mediaFiles"
        Me.mnuMediaSortByType_mediaFiles.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByType_mediaFiles.Text = "Trier par type"
        '
        'mnuMediaSortByDate_mediaFiles
        '
        Me.mnuMediaSortByDate_mediaFiles.Enabled = False
        Me.mnuMediaSortByDate_mediaFiles.Name = "mnuMediaSortByDate_mediaFiles"
        Me.mnuMediaSortByDate_mediaFiles.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortByDate_mediaFiles.Text = "Trier par date"
        '
        'mnuMediaSortBySize_mediaFiles
        '
        Me.mnuMediaSortBySize_mediaFiles.Enabled = False
        Me.mnuMediaSortBySize_mediaFiles.Name = "mnuMediaSortBySize_mediaFiles"
        Me.mnuMediaSortBySize_mediaFiles.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaSortBySize_mediaFiles.Text = "Trier par taille"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(141, 6)
        '
        'mnuMediaList_mediaFiles
        '
        Me.mnuMediaList_mediaFiles.Name = "mnuMediaList_mediaFiles"
        Me.mnuMediaList_mediaFiles.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaList_mediaFiles.Text = "Liste ..."
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(6, 55)
        Me.ToolStripSeparator27.Visible = False
        '
        'btnImageExternalEditor_mediaFiles
        '
        Me.btnImageExternalEditor_mediaFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImageExternalEditor_mediaFiles.Enabled = False
        Me.btnImageExternalEditor_mediaFiles.Image = Global.Champollion.My.Resources.Resources.grp_pens
        Me.btnImageExternalEditor_mediaFiles.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnImageExternalEditor_mediaFiles.Name = "btnImageExternalEditor_mediaFiles"
        Me.btnImageExternalEditor_mediaFiles.Size = New System.Drawing.Size(52, 52)
        Me.btnImageExternalEditor_mediaFiles.Text = "Ouvrir l'éditeur d'image externe"
        '
        'btnSave_mediaFiles
        '
        Me.btnSave_mediaFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave_mediaFiles.Enabled = False
        Me.btnSave_mediaFiles.Image = Global.Champollion.My.Resources.Resources.grp_disk_blue
        Me.btnSave_mediaFiles.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSave_mediaFiles.Name = "btnSave_mediaFiles"
        Me.btnSave_mediaFiles.Size = New System.Drawing.Size(52, 52)
        Me.btnSave_mediaFiles.Text = "Enregistrer l'image"
        '
        'btnSaveAs_mediaFiles
        '
        Me.btnSaveAs_mediaFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSaveAs_mediaFiles.Enabled = False
        Me.btnSaveAs_mediaFiles.Image = Global.Champollion.My.Resources.Resources.grp_save_as
        Me.btnSaveAs_mediaFiles.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSaveAs_mediaFiles.Name = "btnSaveAs_mediaFiles"
        Me.btnSaveAs_mediaFiles.Size = New System.Drawing.Size(52, 52)
        Me.btnSaveAs_mediaFiles.Text = "Enregistrer sous..."
        '
        'btnFileRestore_mediaFiles
        '
        Me.btnFileRestore_mediaFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFileRestore_mediaFiles.Enabled = False
        Me.btnFileRestore_mediaFiles.Image = Global.Champollion.My.Resources.Resources.grp_document_exchange
    End Sub

End Class
