Imports System.ComponentModel
Imports System.IO.Path
Imports System.Web.Script.Serialization


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Form setup methods"
    ' Méthodes de configuration du formulaire et de certains de ses contrôles


    ' Méthode générée automatiquement constituant la partie 6 de la méthode de configuration du formulaire
    Private Sub InitializeComponentPart6()
        Dim resources As ComponentResourceManager = New ComponentResourceManager(GetType(frmMain))
        Me.tabGeometry.Controls.Add(Me.btnSymetryV)
        Me.tabGeometry.Controls.Add(Me.btnGeometrySaveAs)
        Me.tabGeometry.Controls.Add(Me.btnGeometrySave)
        Me.tabGeometry.Controls.Add(Me.barGeometry)
        Me.tabGeometry.Controls.Add(Me.chkKeepVertical)
        Me.tabGeometry.Controls.Add(Me.chkKeepHorizontal)
        Me.tabGeometry.Controls.Add(Me.btnGeometryCancel)
        Me.tabGeometry.Controls.Add(Me.btnTrapeze)
        Me.tabGeometry.Controls.Add(Me.eslGrid)
        Me.tabGeometry.Controls.Add(Me.eslFineRotation)
        Me.tabGeometry.Controls.Add(Me.eslRotation)
        Me.tabGeometry.Location = New System.Drawing.Point(4, 22)
        Me.tabGeometry.Name = "tabGeometry"
        Me.tabGeometry.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeometry.Size = New System.Drawing.Size(263, 521)
        Me.tabGeometry.TabIndex = 6
        Me.tabGeometry.Text = "Géométrie"
        '
        'btnHelp27
        '
        Me.btnHelp27.BackColor = System.Drawing.Color.White
        Me.btnHelp27.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp27.Location = New System.Drawing.Point(6, 438)
        Me.btnHelp27.Name = "btnHelp27"
        Me.btnHelp27.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp27.TabIndex = 35
        Me.btnHelp27.UseVisualStyleBackColor = False
        Me.btnHelp27.Visible = False
        '
        'chkGridRows
        '
        Me.chkGridRows.AutoSize = True
        Me.chkGridRows.Location = New System.Drawing.Point(99, 323)
        Me.chkGridRows.Name = "chkGridRows"
        Me.chkGridRows.Size = New System.Drawing.Size(115, 17)
        Me.chkGridRows.TabIndex = 34
        Me.chkGridRows.Text = "Lignes et colonnes"
        Me.chkGridRows.UseVisualStyleBackColor = True
        '
        'btnGeometryUndo
        '
        Me.btnGeometryUndo.BackColor = System.Drawing.Color.White
        Me.btnGeometryUndo.Enabled = False
        Me.btnGeometryUndo.Image = My.Resources.Resources.grp_previous_settings
        Me.btnGeometryUndo.Location = New System.Drawing.Point(6, 376)
        Me.btnGeometryUndo.Name = "btnGeometryUndo"
        Me.btnGeometryUndo.Size = New System.Drawing.Size(56, 56)
        Me.btnGeometryUndo.TabIndex = 32
        Me.btnGeometryUndo.UseVisualStyleBackColor = False
        Me.btnGeometryUndo.Visible = False
        '
        'btnGeometryRedo
        '
        Me.btnGeometryRedo.BackColor = System.Drawing.Color.White
        Me.btnGeometryRedo.Enabled = False
        Me.btnGeometryRedo.Image = My.Resources.Resources.grp_next_settings
        Me.btnGeometryRedo.Location = New System.Drawing.Point(68, 376)
        Me.btnGeometryRedo.Name = "btnGeometryRedo"
        Me.btnGeometryRedo.Size = New System.Drawing.Size(56, 56)
        Me.btnGeometryRedo.TabIndex = 31
        Me.btnGeometryRedo.UseVisualStyleBackColor = False
        Me.btnGeometryRedo.Visible = False
        '
        'chkGeometryDisplayMarkers
        '
        Me.chkGeometryDisplayMarkers.AutoSize = True
        Me.chkGeometryDisplayMarkers.Location = New System.Drawing.Point(78, 29)
        Me.chkGeometryDisplayMarkers.Name = "chkGeometryDisplayMarkers"
        Me.chkGeometryDisplayMarkers.Size = New System.Drawing.Size(116, 17)
        Me.chkGeometryDisplayMarkers.TabIndex = 30
        Me.chkGeometryDisplayMarkers.Text = "Afficher les repères"
        Me.chkGeometryDisplayMarkers.UseVisualStyleBackColor = True
        Me.chkGeometryDisplayMarkers.Visible = False
        '
        'btnRotateLeft
        '
        Me.btnRotateLeft.BackColor = System.Drawing.Color.White
        Me.btnRotateLeft.Image = CType(resources.GetObject("btnRotateLeft.Image"), System.Drawing.Image)
        Me.btnRotateLeft.Location = New System.Drawing.Point(138, 139)
        Me.btnRotateLeft.Name = "btnRotateLeft"
        Me.btnRotateLeft.Size = New System.Drawing.Size(56, 56)
        Me.btnRotateLeft.TabIndex = 29
        Me.btnRotateLeft.UseVisualStyleBackColor = False
        '
        'btnRotateRight
        '
        Me.btnRotateRight.BackColor = System.Drawing.Color.White
        Me.btnRotateRight.Image = My.Resources.Resources.grp_geometryRotateRight
        Me.btnRotateRight.Location = New System.Drawing.Point(201, 139)
        Me.btnRotateRight.Name = "btnRotateRight"
        Me.btnRotateRight.Size = New System.Drawing.Size(56, 56)
        Me.btnRotateRight.TabIndex = 28
        Me.btnRotateRight.UseVisualStyleBackColor = False
        '
        'chkGeometryPreview
        '
        Me.chkGeometryPreview.AutoSize = True
        Me.chkGeometryPreview.Location = New System.Drawing.Point(78, 6)
        Me.chkGeometryPreview.Name = "chkGeometryPreview"
        Me.chkGeometryPreview.Size = New System.Drawing.Size(85, 17)
        Me.chkGeometryPreview.TabIndex = 26
        Me.chkGeometryPreview.Text = "Prévisualiser"
        Me.chkGeometryPreview.UseVisualStyleBackColor = True
        '
        'lblDestinationSize
        '
        Me.lblDestinationSize.AutoSize = True
        Me.lblDestinationSize.Location = New System.Drawing.Point(78, 303)
        Me.lblDestinationSize.Name = "lblDestinationSize"
        Me.lblDestinationSize.Size = New System.Drawing.Size(18, 13)
        Me.lblDestinationSize.TabIndex = 25
        Me.lblDestinationSize.Text = " x "
        '
        'lblSourceSize
        '
        Me.lblSourceSize.AutoSize = True
        Me.lblSourceSize.Location = New System.Drawing.Point(78, 290)
        Me.lblSourceSize.Name = "lblSourceSize"
        Me.lblSourceSize.Size = New System.Drawing.Size(18, 13)
        Me.lblSourceSize.TabIndex = 24
        Me.lblSourceSize.Tag = ""
        Me.lblSourceSize.Text = " x "
        '
        'lblFinalSize
        '
        Me.lblFinalSize.AutoSize = True
        Me.lblFinalSize.Location = New System.Drawing.Point(6, 303)
        Me.lblFinalSize.Name = "lblFinalSize"
        Me.lblFinalSize.Size = New System.Drawing.Size(66, 13)
        Me.lblFinalSize.TabIndex = 23
        Me.lblFinalSize.Text = "Taille finale: "
        '
        'lblOriginalSize
        '
        Me.lblOriginalSize.AutoSize = True
        Me.lblOriginalSize.Location = New System.Drawing.Point(3, 290)
        Me.lblOriginalSize.Name = "lblOriginalSize"
        Me.lblOriginalSize.Size = New System.Drawing.Size(80, 13)
        Me.lblOriginalSize.TabIndex = 22
        Me.lblOriginalSize.Text = "Taille d'origine: "
        '
        'btnSymetryH
        '
        Me.btnSymetryH.BackColor = System.Drawing.Color.White
        Me.btnSymetryH.Image = My.Resources.Resources.grp_geometryHsymetry
        Me.btnSymetryH.Location = New System.Drawing.Point(6, 139)
        Me.btnSymetryH.Name = "btnSymetryH"
        Me.btnSymetryH.Size = New System.Drawing.Size(56, 56)
        Me.btnSymetryH.TabIndex = 9
        Me.btnSymetryH.UseVisualStyleBackColor = False
        '
        'btnSymetryV
        '
        Me.btnSymetryV.BackColor = System.Drawing.Color.White
        Me.btnSymetryV.Image = My.Resources.Resources.grp_geometryVsymetry
        Me.btnSymetryV.Location = New System.Drawing.Point(68, 139)
        Me.btnSymetryV.Name = "btnSymetryV"
        Me.btnSymetryV.Size = New System.Drawing.Size(56, 56)
        Me.btnSymetryV.TabIndex = 8
        Me.btnSymetryV.UseVisualStyleBackColor = False
        '
        'btnGeometrySaveAs
        '
        Me.btnGeometrySaveAs.BackColor = System.Drawing.Color.White
        Me.btnGeometrySaveAs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnGeometrySaveAs.Image = My.Resources.Resources.grp_save_as
        Me.btnGeometrySaveAs.Location = New System.Drawing.Point(201, 376)
        Me.btnGeometrySaveAs.Name = "btnGeometrySaveAs"
        Me.btnGeometrySaveAs.Size = New System.Drawing.Size(56, 56)
        Me.btnGeometrySaveAs.TabIndex = 6
        Me.btnGeometrySaveAs.UseVisualStyleBackColor = False
        '
        'btnGeometrySave
        '
        Me.btnGeometrySave.BackColor = System.Drawing.Color.White
        Me.btnGeometrySave.Image = My.Resources.Resources.grp_disk_blue
        Me.btnGeometrySave.Location = New System.Drawing.Point(139, 376)
        Me.btnGeometrySave.Name = "btnGeometrySave"
        Me.btnGeometrySave.Size = New System.Drawing.Size(56, 56)
        Me.btnGeometrySave.TabIndex = 5
        Me.btnGeometrySave.UseVisualStyleBackColor = False
        '
        'barGeometry
        '
        Me.barGeometry.Location = New System.Drawing.Point(6, 120)
        Me.barGeometry.Name = "barGeometry"
        Me.barGeometry.Size = New System.Drawing.Size(251, 16)
        Me.barGeometry.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.barGeometry.TabIndex = 4
        Me.barGeometry.Visible = False
        '
        'chkKeepVertical
        '
        Me.chkKeepVertical.AutoSize = True
        Me.chkKeepVertical.Location = New System.Drawing.Point(9, 97)
        Me.chkKeepVertical.Name = "chkKeepVertical"
        Me.chkKeepVertical.Size = New System.Drawing.Size(151, 17)
        Me.chkKeepVertical.TabIndex = 3
        Me.chkKeepVertical.Text = "Droite et gauche verticaux"
        Me.chkKeepVertical.UseVisualStyleBackColor = True
        '
        'chkKeepHorizontal
        '
        Me.chkKeepHorizontal.AutoSize = True
        Me.chkKeepHorizontal.Location = New System.Drawing.Point(9, 74)
        Me.chkKeepHorizontal.Name = "chkKeepHorizontal"
        Me.chkKeepHorizontal.Size = New System.Drawing.Size(138, 17)
        Me.chkKeepHorizontal.TabIndex = 2
        Me.chkKeepHorizontal.Text = "Haut et bas horizontaux"
        Me.chkKeepHorizontal.UseVisualStyleBackColor = True
        '
        'btnGeometryCancel
        '
        Me.btnGeometryCancel.BackColor = System.Drawing.Color.White
        Me.btnGeometryCancel.Image = My.Resources.Resources.grp_geometry_cancel
        Me.btnGeometryCancel.Location = New System.Drawing.Point(200, 6)
        Me.btnGeometryCancel.Name = "btnGeometryCancel"
        Me.btnGeometryCancel.Size = New System.Drawing.Size(56, 56)
        Me.btnGeometryCancel.TabIndex = 1
        Me.btnGeometryCancel.UseVisualStyleBackColor = False
        '
        'btnTrapeze
        '
        Me.btnTrapeze.BackColor = System.Drawing.Color.White
        Me.btnTrapeze.Enabled = False
        Me.btnTrapeze.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnTrapeze.Image = My.Resources.Resources.grp_geometryQuadrilateral
        Me.btnTrapeze.Location = New System.Drawing.Point(6, 6)
        Me.btnTrapeze.Name = "btnTrapeze"
        Me.btnTrapeze.Size = New System.Drawing.Size(56, 56)
        Me.btnTrapeze.TabIndex = 0
        Me.btnTrapeze.UseVisualStyleBackColor = False
        '
        'eslGrid
        '
        Me.eslGrid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslGrid.decimalPoint = 0
        Me.eslGrid.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslGrid.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslGrid.Location = New System.Drawing.Point(6, 319)
        Me.eslGrid.maximum = 50
        Me.eslGrid.minimum = 0
        Me.eslGrid.Name = "eslGrid"
        Me.eslGrid.pText = "Grille"
        Me.eslGrid.ResetByClick = True
        Me.eslGrid.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslGrid.Size = New System.Drawing.Size(251, 42)
        Me.eslGrid.smallChange = 5
        Me.eslGrid.TabIndex = 33
        Me.eslGrid.tickFrequency = 10
        Me.eslGrid.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslGrid.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'eslFineRotation
        '
        Me.eslFineRotation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslFineRotation.decimalPoint = 1
        Me.eslFineRotation.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslFineRotation.increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.eslFineRotation.Location = New System.Drawing.Point(6, 245)
        Me.eslFineRotation.maximum = 5
        Me.eslFineRotation.minimum = -5
        Me.eslFineRotation.Name = "eslFineRotation"
        Me.eslFineRotation.pText = "Rotation - Réglage fin"
        Me.eslFineRotation.ResetByClick = True
        Me.eslFineRotation.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslFineRotation.Size = New System.Drawing.Size(251, 42)
        Me.eslFineRotation.smallChange = 5
        Me.eslFineRotation.TabIndex = 27
        Me.eslFineRotation.tickFrequency = 10
        Me.eslFineRotation.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslFineRotation.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'eslRotation
        '
        Me.eslRotation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslRotation.decimalPoint = 0
        Me.eslRotation.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslRotation.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslRotation.Location = New System.Drawing.Point(6, 197)
        Me.eslRotation.maximum = 180
        Me.eslRotation.minimum = -180
        Me.eslRotation.Name = "eslRotation"
        Me.eslRotation.pText = "Rotation"
        Me.eslRotation.ResetByClick = True
        Me.eslRotation.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslRotation.Size = New System.Drawing.Size(251, 42)
        Me.eslRotation.smallChange = 5
        Me.eslRotation.TabIndex = 20
        Me.eslRotation.tickFrequency = 10
        Me.eslRotation.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslRotation.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'pnlCompare
        '
        Me.pnlCompare.HideScrollBars = False
        Me.pnlCompare.Location = New System.Drawing.Point(-126, 327)
        Me.pnlCompare.Name = "pnlCompare"
        Me.pnlCompare.SingleCoordinates = False
        Me.pnlCompare.Size = New System.Drawing.Size(448, 209)
        Me.pnlCompare.TabIndex = 7
        Me.pnlCompare.Visible = False
        '
        'pnlZoom
        '
        Me.pnlZoom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pnlZoom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlZoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlZoom.Controls.Add(Me.btnKeepZoom)
        Me.pnlZoom.Controls.Add(Me.btnHelp11)
        Me.pnlZoom.Controls.Add(Me.lblMediaName)
        Me.pnlZoom.Controls.Add(Me.hScrZoomRatio)
        Me.pnlZoom.Controls.Add(Me.cmbZoom)
        Me.pnlZoom.Controls.Add(Me.rdZoomMan)
        Me.pnlZoom.Controls.Add(Me.rdAutoZoom)
        Me.pnlZoom.Location = New System.Drawing.Point(3, 664)
        Me.pnlZoom.Name = "pnlZoom"
        Me.pnlZoom.Size = New System.Drawing.Size(684, 49)
        Me.pnlZoom.TabIndex = 4
        Me.pnlZoom.Visible = False
        '
        'btnKeepZoom
        '
        Me.btnKeepZoom.Image = My.Resources.Resources.grp_settings_unlock
        Me.btnKeepZoom.Location = New System.Drawing.Point(312, 0)
        Me.btnKeepZoom.Name = "btnKeepZoom"
        Me.btnKeepZoom.Size = New System.Drawing.Size(48, 48)
        Me.btnKeepZoom.TabIndex = 22
        Me.btnKeepZoom.UseVisualStyleBackColor = True
        '
        'btnHelp11
        '
        Me.btnHelp11.Image = My.Resources.Resources.grp_Help
        Me.btnHelp11.Location = New System.Drawing.Point(260, -1)
        Me.btnHelp11.Name = "btnHelp11"
        Me.btnHelp11.Size = New System.Drawing.Size(48, 48)
        Me.btnHelp11.TabIndex = 21
        Me.btnHelp11.UseVisualStyleBackColor = True
        Me.btnHelp11.Visible = False
        '
        'lblMediaName
        '
        Me.lblMediaName.AutoSize = True
        Me.lblMediaName.Location = New System.Drawing.Point(366, 28)
        Me.lblMediaName.Name = "lblMediaName"
        Me.lblMediaName.Size = New System.Drawing.Size(81, 13)
        Me.lblMediaName.TabIndex = 20
        Me.lblMediaName.Text = "<Aucun media>"
        '
        'hScrZoomRatio
        '
        Me.hScrZoomRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hScrZoomRatio.decimalPoint = 0
        Me.hScrZoomRatio.displayMode = Champollion.formatMode.valueAtLeft
        Me.hScrZoomRatio.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.hScrZoomRatio.Location = New System.Drawing.Point(3, 2)
        Me.hScrZoomRatio.maximum = 500
        Me.hScrZoomRatio.minimum = 10
        Me.hScrZoomRatio.Name = "hScrZoomRatio"
        Me.hScrZoomRatio.pText = "Zoom image"
        Me.hScrZoomRatio.ResetByClick = True
        Me.hScrZoomRatio.ResetValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.hScrZoomRatio.Size = New System.Drawing.Size(251, 42)
        Me.hScrZoomRatio.smallChange = 5
        Me.hScrZoomRatio.TabIndex = 19
        Me.hScrZoomRatio.tickFrequency = 10
        Me.hScrZoomRatio.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.hScrZoomRatio.value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.hScrZoomRatio.Visible = False
        '
        'cmbZoom
        '
        Me.cmbZoom.FormattingEnabled = True
        Me.cmbZoom.Items.AddRange(New Object() {"25 %", "50 %", "75 %", "100 %", "125 %", "150 %", "200 %", "300 %", "400 %", "500 %", "Largeur image", "Hauteur image"})
        Me.cmbZoom.Location = New System.Drawing.Point(570, 2)
        Me.cmbZoom.Name = "cmbZoom"
        Me.cmbZoom.Size = New System.Drawing.Size(84, 21)
        Me.cmbZoom.TabIndex = 18
        Me.cmbZoom.Visible = False
        '
        'rdZoomMan
        '
        Me.rdZoomMan.AutoSize = True
        Me.rdZoomMan.Location = New System.Drawing.Point(366, 3)
        Me.rdZoomMan.Name = "rdZoomMan"
        Me.rdZoomMan.Size = New System.Drawing.Size(89, 17)
        Me.rdZoomMan.TabIndex = 8
        Me.rdZoomMan.Text = "Zoom manuel"
        Me.rdZoomMan.UseVisualStyleBackColor = True
        '
        'rdAutoZoom
        '
        Me.rdAutoZoom.AutoSize = True
        Me.rdAutoZoom.Checked = True
        Me.rdAutoZoom.Location = New System.Drawing.Point(459, 3)
        Me.rdAutoZoom.Name = "rdAutoZoom"
        Me.rdAutoZoom.Size = New System.Drawing.Size(113, 17)
        Me.rdAutoZoom.TabIndex = 7
        Me.rdAutoZoom.TabStop = True
        Me.rdAutoZoom.Text = "Zoom automatique"
        Me.rdAutoZoom.UseVisualStyleBackColor = True
        '
        'pnlMain
        '
        Me.pnlMain.AllowDrop = True
        Me.pnlMain.ContextMenuStrip = Me.mnuMarkers
        Me.pnlMain.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlMain.HideScrollBars = False
        Me.pnlMain.Location = New System.Drawing.Point(-1, 83)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.SingleCoordinates = False
        Me.pnlMain.Size = New System.Drawing.Size(448, 358)
        Me.pnlMain.TabIndex = 6
        Me.pnlMain.Visible = False
        '
        'tabTextButtons
        '
        Me.tabTextButtons.Controls.Add(Me.tabTextEssential)
        Me.tabTextButtons.Controls.Add(Me.tabTextAll)
        Me.tabTextButtons.Controls.Add(Me.tabTextFile)
        Me.tabTextButtons.Controls.Add(Me.tabTextFont)
        Me.tabTextButtons.Controls.Add(Me.tabTextParagraph)
        Me.tabTextButtons.Controls.Add(Me.tabTextLinks)
        Me.tabTextButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabTextButtons.Location = New System.Drawing.Point(0, 0)
        Me.tabTextButtons.Name = "tabTextButtons"
        Me.tabTextButtons.SelectedIndex = 0
        Me.tabTextButtons.Size = New System.Drawing.Size(565, 86)
        Me.tabTextButtons.TabIndex = 11
        '
        'tabTextEssential
        '
        Me.tabTextEssential.Controls.Add(Me.tStripTextEssential)
        Me.tabTextEssential.Location = New System.Drawing.Point(4, 22)
        Me.tabTextEssential.Name = "tabTextEssential"
        Me.tabTextEssential.Size = New System.Drawing.Size(557, 60)
        Me.tabTextEssential.TabIndex = 5
        Me.tabTextEssential.Text = "Essentiel"
        Me.tabTextEssential.UseVisualStyleBackColor = True
        '
        'tStripTextEssential
        '
        Me.tStripTextEssential.AutoSize = False
        Me.tStripTextEssential.BackColor = System.Drawing.Color.White
        Me.tStripTextEssential.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripTextEssential.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripTextEssential.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnVocabulary_Essential, Me.btnKeyboardExtended_Essential, Me.btnShowLinks_Essential, Me.btnHideLinks_Essential, Me.btnTextSave_Essential, Me.btnTextLoad_Essential, Me.btnTextNew_Essential, Me.btnOpenMatchingMedia_Essential, Me.btnTextList_Essential, Me.btnPrintDialog_Essential, Me.ToolStripSeparator51, Me.btnFontSelect_Essential, Me.btnTextBackGroundColor_Essential, Me.ToolStripSeparator58, Me.btnLineCount_Essential, Me.btnSearchReplace_Essential, Me.ToolStripSeparator59, Me.btnPageBreakSelect_Essential, Me.btnDocDescription_Essential})
        Me.tStripTextEssential.Location = New System.Drawing.Point(0, 0)
        Me.tStripTextEssential.Name = "tStripTextEssential"
        Me.tStripTextEssential.Size = New System.Drawing.Size(557, 55)
        Me.tStripTextEssential.TabIndex = 5
        Me.tStripTextEssential.Text = "Imprimer..."
        '
        'btnVocabulary_Essential
        '
        Me.btnVocabulary_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnVocabulary_Essential.Image = My.Resources.Resources.grp_dictionnary
        Me.btnVocabulary_Essential.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVocabulary_Essential.Name = "btnVocabulary_Essential"
        Me.btnVocabulary_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnVocabulary_Essential.Text = "Vocabulaire"
        '
        'btnKeyboardExtended_Essential
        '
        Me.btnKeyboardExtended_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnKeyboardExtended_Essential.Image = My.Resources.Resources.grp_language
        Me.btnKeyboardExtended_Essential.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnKeyboardExtended_Essential.Name = "btnKeyboardExtended_Essential"
        Me.btnKeyboardExtended_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnKeyboardExtended_Essential.Text = "Clavier étendu"
        '
        'btnShowLinks_Essential
        '
        Me.btnShowLinks_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShowLinks_Essential.Image = My.Resources.Resources.grp_lock_delete
        Me.btnShowLinks_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnShowLinks_Essential.Name = "btnShowLinks_Essential"
        Me.btnShowLinks_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnShowLinks_Essential.Text = "Visualiser les liens avec les repères"
        Me.btnShowLinks_Essential.Visible = False
        '
        'btnHideLinks_Essential
        '
        Me.btnHideLinks_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHideLinks_Essential.Image = My.Resources.Resources.grp_lock
        Me.btnHideLinks_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHideLinks_Essential.Name = "btnHideLinks_Essential"
        Me.btnHideLinks_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnHideLinks_Essential.Text = "Ne plus suivre les repères"
        Me.btnHideLinks_Essential.Visible = False
        '
        'btnTextSave_Essential
        '
        Me.btnTextSave_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextSave_Essential.Image = My.Resources.Resources.grp_disk_blue
        Me.btnTextSave_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextSave_Essential.Name = "btnTextSave_Essential"
        Me.btnTextSave_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnTextSave_Essential.Text = "Enregistrer la transcription"
        '
        'btnTextLoad_Essential
        '
        Me.btnTextLoad_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextLoad_Essential.Image = My.Resources.Resources.grp_folder_out
        Me.btnTextLoad_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextLoad_Essential.Name = "btnTextLoad_Essential"
        Me.btnTextLoad_Essential.Size = New System.Drawing.Size(64, 52)
        Me.btnTextLoad_Essential.Text = "Ouvrir une transcription"
        '
        'btnTextNew_Essential
        '
        Me.btnTextNew_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextNew_Essential.Image = My.Resources.Resources.grp_document_new
        Me.btnTextNew_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextNew_Essential.Name = "btnTextNew_Essential"
        Me.btnTextNew_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnTextNew_Essential.Text = "Nouvelle transcription"
        '
        'btnOpenMatchingMedia_Essential
        '
        Me.btnOpenMatchingMedia_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOpenMatchingMedia_Essential.Enabled = False
        Me.btnOpenMatchingMedia_Essential.Image = My.Resources.Resources.grp_image_add
        Me.btnOpenMatchingMedia_Essential.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpenMatchingMedia_Essential.Name = "btnOpenMatchingMedia_Essential"
        Me.btnOpenMatchingMedia_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnOpenMatchingMedia_Essential.Text = "Ouvrir l'image correspondante à ce texte"
        '
        'btnTextList_Essential
        '
        Me.btnTextList_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextList_Essential.Image = My.Resources.Resources.grp_text_list
        Me.btnTextList_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextList_Essential.Name = "btnTextList_Essential"
        Me.btnTextList_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnTextList_Essential.Text = "Liste de transcriptions"
        '
        'btnPrintDialog_Essential
        '
        Me.btnPrintDialog_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrintDialog_Essential.Image = My.Resources.Resources.grp_printer
        Me.btnPrintDialog_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPrintDialog_Essential.Name = "btnPrintDialog_Essential"
        Me.btnPrintDialog_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnPrintDialog_Essential.Text = "Impression..."
        '
        'ToolStripSeparator51
        '
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        Me.ToolStripSeparator51.Size = New System.Drawing.Size(6, 55)
        '
        'btnFontSelect_Essential
        '
        Me.btnFontSelect_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFontSelect_Essential.Image = My.Resources.Resources.grp_font
        Me.btnFontSelect_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFontSelect_Essential.Name = "btnFontSelect_Essential"
        Me.btnFontSelect_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnFontSelect_Essential.Text = "Police de caractères"
        '
        'btnTextBackGroundColor_Essential
        '
        Me.btnTextBackGroundColor_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextBackGroundColor_Essential.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEnlightYellow_Essential, Me.mnuEnlightCyan_Essential, Me.mnuEnlightLightGreen_Essential, Me.mnuEnlightPink_Essential, Me.ToolStripSeparator54, Me.mnuEnlightCancel_Essential, Me.ToolStripSeparator55, Me.mnuEnlightOther_Essential})
        Me.btnTextBackGroundColor_Essential.Image = My.Resources.Resources.grp_text_rich_colored
        Me.btnTextBackGroundColor_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextBackGroundColor_Essential.Name = "btnTextBackGroundColor_Essential"
        Me.btnTextBackGroundColor_Essential.Size = New System.Drawing.Size(64, 52)
        Me.btnTextBackGroundColor_Essential.Text = "Surligner le texte"
        '
        'mnuEnlightYellow_Essential
        '
        Me.mnuEnlightYellow_Essential.Image = My.Resources.Resources.grp_highlight_yellow
        Me.mnuEnlightYellow_Essential.Name = "mnuEnlightYellow_Essential"
        Me.mnuEnlightYellow_Essential.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightYellow_Essential.Text = "Jaune"
        '
        'mnuEnlightCyan_Essential
        '
        Me.mnuEnlightCyan_Essential.Image = My.Resources.Resources.grp_highlight_cyan
        Me.mnuEnlightCyan_Essential.Name = "mnuEnlightCyan_Essential"
        Me.mnuEnlightCyan_Essential.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightCyan_Essential.Text = "Cyan"
        '
        'mnuEnlightLightGreen_Essential
        '
        Me.mnuEnlightLightGreen_Essential.Image = My.Resources.Resources.grp_highlight_lightgreen
        Me.mnuEnlightLightGreen_Essential.Name = "mnuEnlightLightGreen_Essential"
        Me.mnuEnlightLightGreen_Essential.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightLightGreen_Essential.Text = "Vert clair"
        '
        'mnuEnlightPink_Essential
        '
        Me.mnuEnlightPink_Essential.Image = My.Resources.Resources.grp_highlight_pink
        Me.mnuEnlightPink_Essential.Name = "mnuEnlightPink_Essential"
        Me.mnuEnlightPink_Essential.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightPink_Essential.Text = "Rose"
        '
        'ToolStripSeparator54
        '
        Me.ToolStripSeparator54.Name = "ToolStripSeparator54"
        Me.ToolStripSeparator54.Size = New System.Drawing.Size(196, 6)
        '
        'mnuEnlightCancel_Essential
        '
        Me.mnuEnlightCancel_Essential.Name = "mnuEnlightCancel_Essential"
        Me.mnuEnlightCancel_Essential.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightCancel_Essential.Text = "Supprimer le surlignage"
        '
        'ToolStripSeparator55
        '
        Me.ToolStripSeparator55.Name = "ToolStripSeparator55"
        Me.ToolStripSeparator55.Size = New System.Drawing.Size(196, 6)
        '
        'mnuEnlightOther_Essential
        '
        Me.mnuEnlightOther_Essential.Name = "mnuEnlightOther_Essential"
        Me.mnuEnlightOther_Essential.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightOther_Essential.Text = "Autres couleurs..."
        '
        'ToolStripSeparator58
        '
        Me.ToolStripSeparator58.Name = "ToolStripSeparator58"
        Me.ToolStripSeparator58.Size = New System.Drawing.Size(6, 55)
        '
        'btnLineCount_Essential
        '
        Me.btnLineCount_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLineCount_Essential.Image = My.Resources.Resources.grp_linecount
        Me.btnLineCount_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnLineCount_Essential.Name = "btnLineCount_Essential"
        Me.btnLineCount_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnLineCount_Essential.Text = "Numérotation des lignes"
        '
        'btnSearchReplace_Essential
        '
        Me.btnSearchReplace_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearchReplace_Essential.Image = My.Resources.Resources.grp_text_find
        Me.btnSearchReplace_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSearchReplace_Essential.Name = "btnSearchReplace_Essential"
        Me.btnSearchReplace_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnSearchReplace_Essential.Text = "Rechercher..."
        '
        'ToolStripSeparator59
        '
        Me.ToolStripSeparator59.Name = "ToolStripSeparator59"
        Me.ToolStripSeparator59.Size = New System.Drawing.Size(6, 55)
        '
        'btnPageBreakSelect_Essential
        '
        Me.btnPageBreakSelect_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPageBreakSelect_Essential.Image = My.Resources.Resources.grp_page_break
        Me.btnPageBreakSelect_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPageBreakSelect_Essential.Name = "btnPageBreakSelect_Essential"
        Me.btnPageBreakSelect_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnPageBreakSelect_Essential.Text = "Insérer un saut de page..."
        '
        'btnDocDescription_Essential
        '
        Me.btnDocDescription_Essential.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDocDescription_Essential.Enabled = False
        Me.btnDocDescription_Essential.Image = My.Resources.Resources.grp_document_info
        Me.btnDocDescription_Essential.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnDocDescription_Essential.Name = "btnDocDescription_Essential"
        Me.btnDocDescription_Essential.Size = New System.Drawing.Size(52, 52)
        Me.btnDocDescription_Essential.Text = "Description du document"
        '
        'tabTextAll
        '
        Me.tabTextAll.Controls.Add(Me.tStripTranscript_All)
        Me.tabTextAll.Location = New System.Drawing.Point(4, 22)
        Me.tabTextAll.Name = "tabTextAll"
        Me.tabTextAll.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTextAll.Size = New System.Drawing.Size(557, 60)
        Me.tabTextAll.TabIndex = 4
        Me.tabTextAll.Text = "Tout"
        Me.tabTextAll.UseVisualStyleBackColor = True
        '
        'tStripTranscript_All
        '
        Me.tStripTranscript_All.AutoSize = False
        Me.tStripTranscript_All.BackColor = System.Drawing.Color.White
        Me.tStripTranscript_All.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripTranscript_All.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripTranscript_All.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp14, Me.btnProjectImport, Me.btnProjectExport, Me.btnHideLinks_All, Me.btnShowLinks_All, Me.btnTextSave_All, Me.btnTextLoad_All, Me.btnTextNew_All, Me.btnOpenMatchingMedia, Me.btnTextSaveAs_All, Me.btnTextList, Me.btnPrintDialog_All, Me.btnRtfExternalEditor_All, Me.ToolStripSeparator12, Me.btnFontSelect_All, Me.btnTextBackgroundColor_All, Me.btnTextColor_All, Me.btnBold_All, Me.btnItalic_All, Me.btnUnderline_All, Me.btnStrike_All, Me.btnExp_All, Me.btnIndex_All, Me.ToolStripSeparator16, Me.btnJustifyLeft_All, Me.btnJustifyCenter_All, Me.btnJustifyRight_All, Me.ToolStripSeparator18, Me.btnLineCount_All, Me.cmbFontName_All, Me.cmbFontSize_All, Me.btnSearchReplace_All, Me.ToolStripSeparator20, Me.btnPageBreakSelect_All, Me.btnDocDescription_All})
        Me.tStripTranscript_All.Location = New System.Drawing.Point(3, 3)
        Me.tStripTranscript_All.Name = "tStripTranscript_All"
        Me.tStripTranscript_All.Size = New System.Drawing.Size(551, 55)
        Me.tStripTranscript_All.TabIndex = 4
        Me.tStripTranscript_All.Text = "Imprimer..."
        '
        'btnHelp14
        '
        Me.btnHelp14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp14.Image = My.Resources.Resources.grp_Help
        Me.btnHelp14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp14.Name = "btnHelp14"
        Me.btnHelp14.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp14.Visible = False
        '
        'btnProjectImport
        '
        Me.btnProjectImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProjectImport.Image = My.Resources.Resources.grp_textimage_add
        Me.btnProjectImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProjectImport.Name = "btnProjectImport"
        Me.btnProjectImport.Size = New System.Drawing.Size(52, 52)
        Me.btnProjectImport.Text = "Importer un projet"
        '
        'btnProjectExport
        '
        Me.btnProjectExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProjectExport.Enabled = False
        Me.btnProjectExport.Image = My.Resources.Resources.grp_textimage_export
        Me.btnProjectExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProjectExport.Name = "btnProjectExport"
        Me.btnProjectExport.Size = New System.Drawing.Size(52, 52)
        Me.btnProjectExport.Text = "Exporter le projet"
        '
        'btnHideLinks_All
        '
        Me.btnHideLinks_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHideLinks_All.Image = My.Resources.Resources.grp_lock
        Me.btnHideLinks_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHideLinks_All.Name = "btnHideLinks_All"
        Me.btnHideLinks_All.Size = New System.Drawing.Size(52, 52)
        Me.btnHideLinks_All.Text = "Ne plus suivre les repères"
        Me.btnHideLinks_All.Visible = False
        '
        'btnShowLinks_All
        '
        Me.btnShowLinks_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShowLinks_All.Image = My.Resources.Resources.grp_lock_delete
        Me.btnShowLinks_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnShowLinks_All.Name = "btnShowLinks_All"
        Me.btnShowLinks_All.Size = New System.Drawing.Size(52, 52)
        Me.btnShowLinks_All.Text = "Visualiser les liens avec les repères"
        Me.btnShowLinks_All.Visible = False
        '
        'btnTextSave_All
        '
        Me.btnTextSave_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextSave_All.Image = My.Resources.Resources.grp_disk_blue
        Me.btnTextSave_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextSave_All.Name = "btnTextSave_All"
        Me.btnTextSave_All.Size = New System.Drawing.Size(52, 52)
        Me.btnTextSave_All.Text = "Enregistrer la transcription"
        '
        'btnTextLoad_All
        '
        Me.btnTextLoad_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextLoad_All.Image = My.Resources.Resources.grp_folder_out
        Me.btnTextLoad_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextLoad_All.Name = "btnTextLoad_All"
        Me.btnTextLoad_All.Size = New System.Drawing.Size(64, 52)
        Me.btnTextLoad_All.Text = "Ouvrir une transcription"
        '
        'btnTextNew_All
        '
        Me.btnTextNew_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextNew_All.Image = My.Resources.Resources.grp_document_new
        Me.btnTextNew_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextNew_All.Name = "btnTextNew_All"
        Me.btnTextNew_All.Size = New System.Drawing.Size(52, 52)
        Me.btnTextNew_All.Text = "Nouvelle transcription"
        '
        'btnOpenMatchingMedia
        '
        Me.btnOpenMatchingMedia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOpenMatchingMedia.Enabled = False
        Me.btnOpenMatchingMedia.Image = My.Resources.Resources.grp_image_add
        Me.btnOpenMatchingMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpenMatchingMedia.Name = "btnOpenMatchingMedia"
        Me.btnOpenMatchingMedia.Size = New System.Drawing.Size(52, 52)
        Me.btnOpenMatchingMedia.Text = "Ouvrir l'image correspondante à ce texte"
        '
        'btnTextSaveAs_All
        '
        Me.btnTextSaveAs_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextSaveAs_All.Image = My.Resources.Resources.grp_save_as
        Me.btnTextSaveAs_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextSaveAs_All.Name = "btnTextSaveAs_All"
        Me.btnTextSaveAs_All.Size = New System.Drawing.Size(52, 52)
        Me.btnTextSaveAs_All.Text = "Enregistrer sous..."
        '
        'btnTextList
        '
        Me.btnTextList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextList.Image = My.Resources.Resources.grp_text_list
        Me.btnTextList.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextList.Name = "btnTextList"
        Me.btnTextList.Size = New System.Drawing.Size(52, 52)
        Me.btnTextList.Text = "Liste de transcriptions"
        '
        'btnPrintDialog_All
        '
        Me.btnPrintDialog_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrintDialog_All.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTranscriptPageSetup_All, Me.mnuTranscriptPrintPreview_All, Me.mnuTranscriptPrint_All})
        Me.btnPrintDialog_All.Image = My.Resources.Resources.grp_printer
        Me.btnPrintDialog_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPrintDialog_All.Name = "btnPrintDialog_All"
        Me.btnPrintDialog_All.Size = New System.Drawing.Size(64, 52)
        Me.btnPrintDialog_All.Text = "Impression..."
        '
        'mnuTranscriptPageSetup_All
        '
        Me.mnuTranscriptPageSetup_All.Name = "mnuTranscriptPageSetup_All"
        Me.mnuTranscriptPageSetup_All.Size = New System.Drawing.Size(205, 22)
        Me.mnuTranscriptPageSetup_All.Text = "Mise en page"
        '
        'mnuTranscriptPrintPreview_All
        '
        Me.mnuTranscriptPrintPreview_All.Name = "mnuTranscriptPrintPreview_All"
        Me.mnuTranscriptPrintPreview_All.Size = New System.Drawing.Size(205, 22)
        Me.mnuTranscriptPrintPreview_All.Text = "Aperçu avant impression"
        '
        'mnuTranscriptPrint_All
        '
        Me.mnuTranscriptPrint_All.Name = "mnuTranscriptPrint_All"
        Me.mnuTranscriptPrint_All.Size = New System.Drawing.Size(205, 22)
        Me.mnuTranscriptPrint_All.Text = "Impression..."
        Me.mnuTranscriptPrint_All.ToolTipText = "Impression..."
        '
        'btnRtfExternalEditor_All
        '
        Me.btnRtfExternalEditor_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRtfExternalEditor_All.Image = My.Resources.Resources.grp_document_out
        Me.btnRtfExternalEditor_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnRtfExternalEditor_All.Name = "btnRtfExternalEditor_All"
        Me.btnRtfExternalEditor_All.Size = New System.Drawing.Size(52, 52)
        Me.btnRtfExternalEditor_All.Text = "Utiliser un éditeur externe"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 55)
        '
        'btnFontSelect_All
        '
        Me.btnFontSelect_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFontSelect_All.Image = My.Resources.Resources.grp_font
        Me.btnFontSelect_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFontSelect_All.Name = "btnFontSelect_All"
        Me.btnFontSelect_All.Size = New System.Drawing.Size(52, 52)
        Me.btnFontSelect_All.Text = "Police de caractères"
        '
        'btnTextBackgroundColor_All
        '
        Me.btnTextBackgroundColor_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextBackgroundColor_All.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEnlightYellow_All, Me.mnuEnlightCyan_All, Me.mnuEnlightLightGreen_All, Me.mnuEnlightDeepGreen_All, Me.mnuEnlightOrange_All, Me.mnuEnlightPink_All, Me.mnuEnlightRed_All, Me.mnuEnlightBlue_All, Me.ToolStripSeparator37, Me.mnuEnlightCancel_All, Me.ToolStripSeparator38, Me.mnuEnlightOther_All})
        Me.btnTextBackgroundColor_All.Image = My.Resources.Resources.grp_text_rich_colored
        Me.btnTextBackgroundColor_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextBackgroundColor_All.Name = "btnTextBackgroundColor_All"
        Me.btnTextBackgroundColor_All.Size = New System.Drawing.Size(64, 52)
        Me.btnTextBackgroundColor_All.Text = "Surligner le texte"
        '
        'mnuEnlightYellow_All
        '
        Me.mnuEnlightYellow_All.Image = My.Resources.Resources.grp_highlight_yellow
        Me.mnuEnlightYellow_All.Name = "mnuEnlightYellow_All"
        Me.mnuEnlightYellow_All.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightYellow_All.Text = "Jaune"
        '
        'mnuEnlightCyan_All
        '
        Me.mnuEnlightCyan_All.Image = My.Resources.Resources.grp_highlight_cyan
        Me.mnuEnlightCyan_All.Name = "mnuEnlightCyan_All"
        Me.mnuEnlightCyan_All.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightCyan_All.Text = "Cyan"
        '
        'mnuEnlightLightGreen_All
        '
        Me.mnuEnlightLightGreen_All.Image = My.Resources.Resources.grp_highlight_lightgreen
        Me.mnuEnlightLightGreen_All.Name = "mnuEnlightLightGreen_All"
        Me.mnuEnlightLightGreen_All.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightLightGreen_All.Text = "Vert clair"
        '
        'mnuEnlightDeepGreen_All
        '
        Me.mnuEnlightDeepGreen_All.Image = My.Resources.Resources.grp_highlight_deepgreen
        Me.mnuEnlightDeepGreen_All.Name = "mnuEnlightDeepGreen_All"
        Me.mnuEnlightDeepGreen_All.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightDeepGreen_All.Text = "Vert foncé"
        '
        'mnuEnlightOrange_All
        '
        Me.mnuEnlightOrange_All.Image = My.Resources.Resources.grp_highlight_orange
        Me.mnuEnlightOrange_All.Name = "mnuEnlightOrange_All"
        Me.mnuEnlightOrange_All.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightOrange_All.Text = "Orange"
        '
        'mnuEnlightPink_All
        '
        Me.mnuEnlightPink_All.Image = My.Resources.Resources.grp_highlight_pink
        Me.mnuEnlightPink_All.Name = "mnuEnlightPink_All"
        Me.mnuEnlightPink_All.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightPink_All.Text = "Rose"
        '
        'mnuEnlightRed_All
        '
        Me.mnuEnlightRed_All.Image = My.Resources.Resources.grp_highlight_red
        Me.mnuEnlightRed_All.Name = "mnuEnlightRed_All"
        Me.mnuEnlightRed_All.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightRed_All.Text = "Rouge"
        '
        'mnuEnlightBlue_All
        '
        Me.mnuEnlightBlue_All.Image = My.Resources.Resources.grp_highlight_blue
        Me.mnuEnlightBlue_All.Name = "mnuEnlightBlue_All"
        Me.mnuEnlightBlue_All.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightBlue_All.Text = "Bleu"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(196, 6)
        '
        'mnuEnlightCancel_All
        '
        Me.mnuEnlightCancel_All.Name = "mnuEnlightCancel_All"
        Me.mnuEnlightCancel_All.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightCancel_All.Text = "Supprimer le surlignage"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(196, 6)
        '
        'mnuEnlightOther_All
        '
        Me.mnuEnlightOther_All.Name = "mnuEnlightOther_All"
        Me.mnuEnlightOther_All.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightOther_All.Text = "Autres couleurs..."
        '
        'btnTextColor_All
        '
        Me.btnTextColor_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextColor_All.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetForeColorBlack_All, Me.mnuSetForeColorRed_All, Me.mnuSetForeColorGreen_All, Me.mnuSetForeColorBlue_All, Me.ToolStripSeparator41, Me.mnuSetForeColorOther_All})
        Me.btnTextColor_All.Image = My.Resources.Resources.grp_palette_text
        Me.btnTextColor_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextColor_All.Name = "btnTextColor_All"
        Me.btnTextColor_All.Size = New System.Drawing.Size(64, 52)
        Me.btnTextColor_All.Text = "Couleur d'écriture"
        '
        'mnuSetForeColorBlack_All
        '
        Me.mnuSetForeColorBlack_All.Image = My.Resources.Resources.grp_letter_black
        Me.mnuSetForeColorBlack_All.Name = "mnuSetForeColorBlack_All"
        Me.mnuSetForeColorBlack_All.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorBlack_All.Text = "Noir"
        '
        'mnuSetForeColorRed_All
        '
        Me.mnuSetForeColorRed_All.Image = My.Resources.Resources.grp_letter_red
        Me.mnuSetForeColorRed_All.Name = "mnuSetForeColorRed_All"
        Me.mnuSetForeColorRed_All.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorRed_All.Text = "Rouge"
        '
        'mnuSetForeColorGreen_All
        '
        Me.mnuSetForeColorGreen_All.Image = My.Resources.Resources.grp_letter_green
        Me.mnuSetForeColorGreen_All.Name = "mnuSetForeColorGreen_All"
        Me.mnuSetForeColorGreen_All.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorGreen_All.Text = "Vert"
        '
        'mnuSetForeColorBlue_All
        '
        Me.mnuSetForeColorBlue_All.Image = My.Resources.Resources.grp_letter_blue
        Me.mnuSetForeColorBlue_All.Name = "mnuSetForeColorBlue_All"
        Me.mnuSetForeColorBlue_All.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorBlue_All.Text = "Bleu"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(152, 6)
        '
        'mnuSetForeColorOther_All
        '
        Me.mnuSetForeColorOther_All.Image = My.Resources.Resources.grp_palette_text
        Me.mnuSetForeColorOther_All.Name = "mnuSetForeColorOther_All"
        Me.mnuSetForeColorOther_All.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorOther_All.Text = "Autre couleur..."
        '
        'btnBold_All
        '
        Me.btnBold_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBold_All.Image = My.Resources.Resources.grp_text_bold
        Me.btnBold_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnBold_All.Name = "btnBold_All"
        Me.btnBold_All.Size = New System.Drawing.Size(52, 52)
        Me.btnBold_All.Text = "Caractères gras"
        '
        'btnItalic_All
        '
        Me.btnItalic_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnItalic_All.Image = My.Resources.Resources.grp_text_italics
        Me.btnItalic_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnItalic_All.Name = "btnItalic_All"
        Me.btnItalic_All.Size = New System.Drawing.Size(52, 52)
        Me.btnItalic_All.Text = "Italiques"
        '
        'btnUnderline_All
        '
        Me.btnUnderline_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUnderline_All.Image = My.Resources.Resources.grp_text_underlined
        Me.btnUnderline_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnUnderline_All.Name = "btnUnderline_All"
        Me.btnUnderline_All.Size = New System.Drawing.Size(52, 52)
        Me.btnUnderline_All.Text = "Souligné"
        '
        'btnStrike_All
        '
        Me.btnStrike_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStrike_All.Image = My.Resources.Resources.grp_text_strike
        Me.btnStrike_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnStrike_All.Name = "btnStrike_All"
        Me.btnStrike_All.Size = New System.Drawing.Size(52, 52)
        Me.btnStrike_All.Text = "Barré"
        '
        'btnExp_All
        '
        Me.btnExp_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExp_All.Image = My.Resources.Resources.grp_text_exponent
        Me.btnExp_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnExp_All.Name = "btnExp_All"
        Me.btnExp_All.Size = New System.Drawing.Size(52, 52)
        Me.btnExp_All.Text = "Mettre en exposant"
        '
        'btnIndex_All
        '
        Me.btnIndex_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnIndex_All.Image = My.Resources.Resources.grp_text_index
        Me.btnIndex_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndex_All.Name = "btnIndex_All"
        Me.btnIndex_All.Size = New System.Drawing.Size(52, 52)
        Me.btnIndex_All.Text = "Mettre en index"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 55)
        '
        'btnJustifyLeft_All
        '
        Me.btnJustifyLeft_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJustifyLeft_All.Image = My.Resources.Resources.grp_text_align_left
        Me.btnJustifyLeft_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnJustifyLeft_All.Name = "btnJustifyLeft_All"
        Me.btnJustifyLeft_All.Size = New System.Drawing.Size(52, 52)
        Me.btnJustifyLeft_All.Text = "Aligner à gauche"
        '
        'btnJustifyCenter_All
        '
        Me.btnJustifyCenter_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJustifyCenter_All.Image = My.Resources.Resources.grp_text_align_center
        Me.btnJustifyCenter_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnJustifyCenter_All.Name = "btnJustifyCenter_All"
        Me.btnJustifyCenter_All.Size = New System.Drawing.Size(52, 52)
        Me.btnJustifyCenter_All.Text = "Centrer"
        '
        'btnJustifyRight_All
        '
        Me.btnJustifyRight_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJustifyRight_All.Image = My.Resources.Resources.grp_text_align_right
        Me.btnJustifyRight_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnJustifyRight_All.Name = "btnJustifyRight_All"
        Me.btnJustifyRight_All.Size = New System.Drawing.Size(52, 52)
        Me.btnJustifyRight_All.Text = "Aligner à droite"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 55)
        '
        'btnLineCount_All
        '
        Me.btnLineCount_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLineCount_All.Image = My.Resources.Resources.grp_linecount
        Me.btnLineCount_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnLineCount_All.Name = "btnLineCount_All"
        Me.btnLineCount_All.Size = New System.Drawing.Size(52, 52)
        Me.btnLineCount_All.Text = "Numérotation des lignes"
        '
        'cmbFontName_All
        '
        Me.cmbFontName_All.DropDownWidth = 250
        Me.cmbFontName_All.Name = "cmbFontName_All"
        Me.cmbFontName_All.Size = New System.Drawing.Size(150, 23)
        Me.cmbFontName_All.Sorted = True
        '
        'cmbFontSize_All
        '
        Me.cmbFontSize_All.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "28", "32", "36", "48", "56", "72"})
        Me.cmbFontSize_All.Name = "cmbFontSize_All"
        Me.cmbFontSize_All.Size = New System.Drawing.Size(75, 23)
        '
        'btnSearchReplace_All
        '
        Me.btnSearchReplace_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearchReplace_All.Image = My.Resources.Resources.grp_text_find
        Me.btnSearchReplace_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSearchReplace_All.Name = "btnSearchReplace_All"
        Me.btnSearchReplace_All.Size = New System.Drawing.Size(52, 52)
        Me.btnSearchReplace_All.Text = "Rechercher..."
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 39)
        '
        'btnPageBreakSelect_All
        '
        Me.btnPageBreakSelect_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPageBreakSelect_All.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNextFolio_All, Me.mnuNextView_All, Me.mnuCustomPageBreak_All})
        Me.btnPageBreakSelect_All.Image = My.Resources.Resources.grp_page_break
        Me.btnPageBreakSelect_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPageBreakSelect_All.Name = "btnPageBreakSelect_All"
        Me.btnPageBreakSelect_All.Size = New System.Drawing.Size(64, 52)
        Me.btnPageBreakSelect_All.Text = "Insérer un saut de page..."
        '
        'mnuNextFolio_All
        '
        Me.mnuNextFolio_All.Name = "mnuNextFolio_All"
        Me.mnuNextFolio_All.Size = New System.Drawing.Size(149, 22)
        Me.mnuNextFolio_All.Text = "Folio suivant"
        '
        'mnuNextView_All
        '
        Me.mnuNextView_All.Name = "mnuNextView_All"
        Me.mnuNextView_All.Size = New System.Drawing.Size(149, 22)
        Me.mnuNextView_All.Text = "Vue suivante"
        '
        'mnuCustomPageBreak_All
        '
        Me.mnuCustomPageBreak_All.Name = "mnuCustomPageBreak_All"
        Me.mnuCustomPageBreak_All.Size = New System.Drawing.Size(149, 22)
        Me.mnuCustomPageBreak_All.Text = "Personnalisé..."
        '
        'btnDocDescription_All
        '
        Me.btnDocDescription_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDocDescription_All.Enabled = False
        Me.btnDocDescription_All.Image = My.Resources.Resources.grp_document_info
        Me.btnDocDescription_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnDocDescription_All.Name = "btnDocDescription_All"
        Me.btnDocDescription_All.Size = New System.Drawing.Size(52, 52)
        Me.btnDocDescription_All.Text = "Description du document"
        '
        'tabTextFile
        '
        Me.tabTextFile.Controls.Add(Me.tStripTranscript_File)
        Me.tabTextFile.Location = New System.Drawing.Point(4, 22)
        Me.tabTextFile.Name = "tabTextFile"
        Me.tabTextFile.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTextFile.Size = New System.Drawing.Size(557, 60)
        Me.tabTextFile.TabIndex = 0
        Me.tabTextFile.Text = "Fichier"
        Me.tabTextFile.UseVisualStyleBackColor = True
        '
        'tStripTranscript_File
        '
        Me.tStripTranscript_File.AutoSize = False
        Me.tStripTranscript_File.BackColor = System.Drawing.Color.White
        Me.tStripTranscript_File.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripTranscript_File.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripTranscript_File.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp15, Me.btnTextNew_File, Me.btnTextLoad_File, Me.btnTextSave_File, Me.btnTextSaveAs_File, Me.btnRtfExternalEditor_File, Me.btnPrintDialog_File, Me.ToolStripSeparator2, Me.btnSearchReplace_File, Me.ToolStripSeparator11, Me.btnDocDescription_File})
        Me.tStripTranscript_File.Location = New System.Drawing.Point(3, 3)
        Me.tStripTranscript_File.Name = "tStripTranscript_File"
        Me.tStripTranscript_File.Size = New System.Drawing.Size(551, 55)
        Me.tStripTranscript_File.TabIndex = 3
        Me.tStripTranscript_File.Text = "Imprimer..."
        '
        'btnHelp15
        '
        Me.btnHelp15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp15.Image = My.Resources.Resources.grp_Help
        Me.btnHelp15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp15.Name = "btnHelp15"
        Me.btnHelp15.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp15.Visible = False
        '
        'btnTextNew_File
        '
        Me.btnTextNew_File.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextNew_File.Image = My.Resources.Resources.grp_document_new
        Me.btnTextNew_File.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextNew_File.Name = "btnTextNew_File"
        Me.btnTextNew_File.Size = New System.Drawing.Size(52, 52)
        Me.btnTextNew_File.Text = "Nouvelle transcription"
        '
        'btnTextLoad_File
        '
        Me.btnTextLoad_File.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextLoad_File.Image = My.Resources.Resources.grp_folder_out
        Me.btnTextLoad_File.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextLoad_File.Name = "btnTextLoad_File"
        Me.btnTextLoad_File.Size = New System.Drawing.Size(64, 52)
        Me.btnTextLoad_File.Text = "Ouvrir une transcription"
        '
        'btnTextSave_File
        '
        Me.btnTextSave_File.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextSave_File.Image = My.Resources.Resources.grp_disk_blue
        Me.btnTextSave_File.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextSave_File.Name = "btnTextSave_File"
        Me.btnTextSave_File.Size = New System.Drawing.Size(52, 52)
        Me.btnTextSave_File.Text = "Enregistrer la transcription"
        '
        'btnTextSaveAs_File
        '
        Me.btnTextSaveAs_File.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextSaveAs_File.Image = My.Resources.Resources.grp_save_as
        Me.btnTextSaveAs_File.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextSaveAs_File.Name = "btnTextSaveAs_File"
        Me.btnTextSaveAs_File.Size = New System.Drawing.Size(52, 52)
        Me.btnTextSaveAs_File.Text = "Enregistrer sous..."
        '
        'btnRtfExternalEditor_File
        '
        Me.btnRtfExternalEditor_File.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRtfExternalEditor_File.Image = My.Resources.Resources.grp_document_out
        Me.btnRtfExternalEditor_File.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnRtfExternalEditor_File.Name = "btnRtfExternalEditor_File"
        Me.btnRtfExternalEditor_File.Size = New System.Drawing.Size(52, 52)
        Me.btnRtfExternalEditor_File.Text = "Utiliser un éditeur externe"
        '
        'btnPrintDialog_File
        '
        Me.btnPrintDialog_File.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrintDialog_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTranscriptPageSetup_File, Me.mnuTranscriptPrintPreview_File, Me.mnuTranscriptPrint_File})
        Me.btnPrintDialog_File.Image = My.Resources.Resources.grp_printer
        Me.btnPrintDialog_File.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPrintDialog_File.Name = "btnPrintDialog_File"
        Me.btnPrintDialog_File.Size = New System.Drawing.Size(64, 52)
        Me.btnPrintDialog_File.Text = "Impression..."
        '
        'mnuTranscriptPageSetup_File
        '
        Me.mnuTranscriptPageSetup_File.Name = "mnuTranscriptPageSetup_File"
        Me.mnuTranscriptPageSetup_File.Size = New System.Drawing.Size(205, 22)
        Me.mnuTranscriptPageSetup_File.Text = "Mise en page"
        '
        'mnuTranscriptPrintPreview_File
        '
        Me.mnuTranscriptPrintPreview_File.Name = "mnuTranscriptPrintPreview_File"
    End Sub

#End Region


End Class
