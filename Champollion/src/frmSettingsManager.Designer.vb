Partial Class frmSettingsManager
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingsManager))
        Me.grpDescription = New System.Windows.Forms.GroupBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabSettingsReview = New System.Windows.Forms.TabControl()
        Me.tabEssential = New System.Windows.Forms.TabPage()
        Me.lblDark = New System.Windows.Forms.Label()
        Me.lblLight = New System.Windows.Forms.Label()
        Me.lblLightNeutral = New System.Windows.Forms.Label()
        Me.trbLumOffset = New System.Windows.Forms.TrackBar()
        Me.lblFilterSharpness = New System.Windows.Forms.Label()
        Me.lblGrain = New System.Windows.Forms.Label()
        Me.lblContrast = New System.Windows.Forms.Label()
        Me.lblTransparency = New System.Windows.Forms.Label()
        Me.lblFilterNeutral = New System.Windows.Forms.Label()
        Me.lblContrastNeutral = New System.Windows.Forms.Label()
        Me.trbFilter = New System.Windows.Forms.TrackBar()
        Me.trbCombinedContrast = New System.Windows.Forms.TrackBar()
        Me.tabPageContrast = New System.Windows.Forms.TabPage()
        Me.chkAdvancedContrast = New System.Windows.Forms.CheckBox()
        Me.cmbStepsShape = New System.Windows.Forms.ComboBox()
        Me.pnlContrast = New System.Windows.Forms.Panel()
        Me.cmbCtrSingleLaw = New System.Windows.Forms.ComboBox()
        Me.rdContrastBySteps = New System.Windows.Forms.RadioButton()
        Me.rdContrastSimple = New System.Windows.Forms.RadioButton()
        Me.ExtSlBandWidth = New Champollion.extSlider()
        Me.extSlContrastSimple = New Champollion.extSlider()
        Me.TabPageFilters = New System.Windows.Forms.TabPage()
        Me.pnRdSelectMode = New System.Windows.Forms.Panel()
        Me.rdShadeEnlightByGrey = New System.Windows.Forms.RadioButton()
        Me.rdShadeEnlightByColor = New System.Windows.Forms.RadioButton()
        Me.rdTransitionStrict = New System.Windows.Forms.RadioButton()
        Me.rdTransitionSmooth = New System.Windows.Forms.RadioButton()
        Me.btnShadeEnlightColorPeek = New System.Windows.Forms.Button()
        Me.lblShadeEnlightEnlightColor = New System.Windows.Forms.Label()
        Me.lblShadeEnlightSelectedColor = New System.Windows.Forms.Label()
        Me.lblShadeEnlightEnlighColorShow = New System.Windows.Forms.Label()
        Me.lblShadeEnlightSelectedColorShow = New System.Windows.Forms.Label()
        Me.chkShadeEnlight = New System.Windows.Forms.CheckBox()
        Me.chkChromaScaleSymetrize = New System.Windows.Forms.CheckBox()
        Me.chkInvert = New System.Windows.Forms.CheckBox()
        Me.cmbShadesValue = New System.Windows.Forms.ComboBox()
        Me.chkGradesValues = New System.Windows.Forms.CheckBox()
        Me.btnAutoExposure = New System.Windows.Forms.Button()
        Me.pctPeriodicScale = New System.Windows.Forms.PictureBox()
        Me.extSlShadeEnlightLuminosity = New Champollion.extSlider()
        Me.extSlShadeSelectivity = New Champollion.extSlider()
        Me.extSlScalePeriod = New Champollion.extSlider()
        Me.extSlSaturation = New Champollion.extSlider()
        Me.extSlLuminosity = New Champollion.extSlider()
        Me.tabFilters = New System.Windows.Forms.TabPage()
        Me.eslEffectRatio = New Champollion.extSlider()
        Me.pnlAdvancedFilter = New System.Windows.Forms.Panel()
        Me.extSlFilterPasses = New Champollion.extSlider()
        Me.eSlFilterSelectivity = New Champollion.extSlider()
        Me.eSlFilterRadius = New Champollion.extSlider()
        Me.chkFilterAdvanced = New System.Windows.Forms.CheckBox()
        Me.chkFilterApply = New System.Windows.Forms.CheckBox()
        Me.cmbFilterChoice = New System.Windows.Forms.ComboBox()
        Me.tabInk = New System.Windows.Forms.TabPage()
        Me.pnlInkIsBusy = New System.Windows.Forms.Panel()
        Me.btnInkAdvancedSettings = New System.Windows.Forms.Button()
        Me.lstInkProgress = New System.Windows.Forms.ListBox()
        Me.btnShowInkProgress = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlInkFull = New System.Windows.Forms.Panel()
        Me.btnInkUnify_Ext = New System.Windows.Forms.Button()
        Me.btnInkShade_Ext = New System.Windows.Forms.Button()
        Me.btnInkPeek_Ext = New System.Windows.Forms.Button()
        Me.lblInkPlain_Ext = New System.Windows.Forms.Label()
        Me.eslInkPlain_Ext = New Champollion.extSlider()
        Me.lblInkBorder_Ext = New System.Windows.Forms.Label()
        Me.eslInkEdge_Ext = New Champollion.extSlider()
        Me.lblInkEdge_Ext = New System.Windows.Forms.Label()
        Me.eslInkBorder_Ext = New Champollion.extSlider()
        Me.lblPaperColor_Ext = New System.Windows.Forms.Label()
        Me.eslPaperRatio = New Champollion.extSlider()
        Me.rdInkFull = New System.Windows.Forms.RadioButton()
        Me.rdInkSimple = New System.Windows.Forms.RadioButton()
        Me.btnInkUnify = New System.Windows.Forms.Button()
        Me.btnInkShade = New System.Windows.Forms.Button()
        Me.btnInkPlainColorModify = New System.Windows.Forms.Button()
        Me.btnInkBorderColorModify = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblInkPlain = New System.Windows.Forms.Label()
        Me.lblInkBorder = New System.Windows.Forms.Label()
        Me.btnPaperColor = New System.Windows.Forms.Button()
        Me.lblPaperColor = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnInkEdgeColorModify = New System.Windows.Forms.Button()
        Me.lblInkEdge = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnInkSettings = New System.Windows.Forms.Button()
        Me.btnInkPeek = New System.Windows.Forms.Button()
        Me.extSlInkPath = New Champollion.extSlider()
        Me.extSlPaperMix = New Champollion.extSlider()
        Me.extSlInkMix = New Champollion.extSlider()
        Me.tabContrastByZones = New System.Windows.Forms.TabPage()
        Me.extSlAutoLum = New Champollion.extSlider()
        Me.extSlAutoCtr = New Champollion.extSlider()
        Me.chkAutoCtrByZone = New System.Windows.Forms.CheckBox()
        Me.chkAutoLumByZone = New System.Windows.Forms.CheckBox()
        Me.chkContrastByZones = New System.Windows.Forms.CheckBox()
        Me.UsrContrastZones1 = New Champollion.usrContrastZones()
        Me.tabGeometry = New System.Windows.Forms.TabPage()
        Me.ubbRotateLeft = New Champollion.usrBistableLabel()
        Me.ubbRotate180 = New Champollion.usrBistableLabel()
        Me.ubbRotateRight = New Champollion.usrBistableLabel()
        Me.ubbSymetryV = New Champollion.usrBistableLabel()
        Me.ubbSymetryH = New Champollion.usrBistableLabel()
        Me.eslFineRotation = New Champollion.extSlider()
        Me.eslRotation = New Champollion.extSlider()
        Me.pnlSettingsList = New System.Windows.Forms.Panel()
        Me.lvSettingsList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpOutputOptions = New System.Windows.Forms.GroupBox()
        Me.lblDirectoryStatus = New System.Windows.Forms.Label()
        Me.btnChoosePath = New System.Windows.Forms.Button()
        Me.txtPathOutput = New System.Windows.Forms.TextBox()
        Me.rdOriginalImagesMoved = New System.Windows.Forms.RadioButton()
        Me.rdProcessedImagesMoved = New System.Windows.Forms.RadioButton()
        Me.fldOuputChoose = New System.Windows.Forms.FolderBrowserDialog()
        Me.tStripMain = New System.Windows.Forms.ToolStrip()
        Me.btnProcess = New System.Windows.Forms.ToolStripButton()
        Me.btnOk = New System.Windows.Forms.ToolStripButton()
        Me.btnLoad = New System.Windows.Forms.ToolStripButton()
        Me.btnRename = New System.Windows.Forms.ToolStripButton()
        Me.btnSuppress = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.grpDescription.SuspendLayout()
        Me.tabSettingsReview.SuspendLayout()
        Me.tabEssential.SuspendLayout()
        CType(Me.trbLumOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbCombinedContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPageContrast.SuspendLayout()
        Me.TabPageFilters.SuspendLayout()
        Me.pnRdSelectMode.SuspendLayout()
        CType(Me.pctPeriodicScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFilters.SuspendLayout()
        Me.pnlAdvancedFilter.SuspendLayout()
        Me.tabInk.SuspendLayout()
        Me.pnlInkIsBusy.SuspendLayout()
        Me.pnlInkFull.SuspendLayout()
        Me.tabContrastByZones.SuspendLayout()
        Me.tabGeometry.SuspendLayout()
        Me.pnlSettingsList.SuspendLayout()
        Me.grpOutputOptions.SuspendLayout()
        Me.tStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDescription
        '
        Me.grpDescription.Controls.Add(Me.btnHelp)
        Me.grpDescription.Controls.Add(Me.Label2)
        Me.grpDescription.Controls.Add(Me.txtDescription)
        Me.grpDescription.Controls.Add(Me.txtTitle)
        Me.grpDescription.Controls.Add(Me.Label1)
        Me.grpDescription.Location = New System.Drawing.Point(12, 55)
        Me.grpDescription.Name = "grpDescription"
        Me.grpDescription.Size = New System.Drawing.Size(553, 162)
        Me.grpDescription.TabIndex = 0
        Me.grpDescription.TabStop = False
        Me.grpDescription.Text = "Description"
        '
        'btnHelp
        '
        Me.btnHelp.Image = My.Resources.Resources.grp_Help
        Me.btnHelp.Location = New System.Drawing.Point(6, 100)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 56)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnHelp.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Description"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(71, 48)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(471, 97)
        Me.txtDescription.TabIndex = 2
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(71, 22)
        Me.txtTitle.MaxLength = 250
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(369, 20)
        Me.txtTitle.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Titre"
        '
        'tabSettingsReview
        '
        Me.tabSettingsReview.Controls.Add(Me.tabEssential)
        Me.tabSettingsReview.Controls.Add(Me.tabPageContrast)
        Me.tabSettingsReview.Controls.Add(Me.TabPageFilters)
        Me.tabSettingsReview.Controls.Add(Me.tabFilters)
        Me.tabSettingsReview.Controls.Add(Me.tabInk)
        Me.tabSettingsReview.Controls.Add(Me.tabContrastByZones)
        Me.tabSettingsReview.Controls.Add(Me.tabGeometry)
        Me.tabSettingsReview.Location = New System.Drawing.Point(12, 223)
        Me.tabSettingsReview.Name = "tabSettingsReview"
        Me.tabSettingsReview.SelectedIndex = 0
        Me.tabSettingsReview.Size = New System.Drawing.Size(553, 353)
        Me.tabSettingsReview.TabIndex = 3
        '
        'tabEssential
        '
        Me.tabEssential.BackColor = System.Drawing.SystemColors.Control
        Me.tabEssential.Controls.Add(Me.lblDark)
        Me.tabEssential.Controls.Add(Me.lblLight)
        Me.tabEssential.Controls.Add(Me.lblLightNeutral)
        Me.tabEssential.Controls.Add(Me.trbLumOffset)
        Me.tabEssential.Controls.Add(Me.lblFilterSharpness)
        Me.tabEssential.Controls.Add(Me.lblGrain)
        Me.tabEssential.Controls.Add(Me.lblContrast)
        Me.tabEssential.Controls.Add(Me.lblTransparency)
        Me.tabEssential.Controls.Add(Me.lblFilterNeutral)
        Me.tabEssential.Controls.Add(Me.lblContrastNeutral)
        Me.tabEssential.Controls.Add(Me.trbFilter)
        Me.tabEssential.Controls.Add(Me.trbCombinedContrast)
        Me.tabEssential.Location = New System.Drawing.Point(4, 22)
        Me.tabEssential.Name = "tabEssential"
        Me.tabEssential.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEssential.Size = New System.Drawing.Size(545, 327)
        Me.tabEssential.TabIndex = 7
        Me.tabEssential.Text = "Essentiel"
        '
        'lblDark
        '
        Me.lblDark.AutoSize = True
        Me.lblDark.Location = New System.Drawing.Point(6, 106)
        Me.lblDark.Name = "lblDark"
        Me.lblDark.Size = New System.Drawing.Size(43, 13)
        Me.lblDark.TabIndex = 43
        Me.lblDark.Text = "Sombre"
        '
        'lblLight
        '
        Me.lblLight.AutoSize = True
        Me.lblLight.Location = New System.Drawing.Point(230, 106)
        Me.lblLight.Name = "lblLight"
        Me.lblLight.Size = New System.Drawing.Size(27, 13)
        Me.lblLight.TabIndex = 42
        Me.lblLight.Text = "Clair"
        '
        'lblLightNeutral
        '
        Me.lblLightNeutral.AutoSize = True
        Me.lblLightNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLightNeutral.Location = New System.Drawing.Point(114, 106)
        Me.lblLightNeutral.Name = "lblLightNeutral"
        Me.lblLightNeutral.Size = New System.Drawing.Size(43, 13)
        Me.lblLightNeutral.TabIndex = 41
        Me.lblLightNeutral.Text = "neutre"
        '
        'trbLumOffset
        '
        Me.trbLumOffset.Location = New System.Drawing.Point(6, 71)
        Me.trbLumOffset.Maximum = 50
        Me.trbLumOffset.Minimum = -50
        Me.trbLumOffset.Name = "trbLumOffset"
        Me.trbLumOffset.Size = New System.Drawing.Size(251, 45)
        Me.trbLumOffset.TabIndex = 40
        Me.trbLumOffset.TickFrequency = 5
        Me.trbLumOffset.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'lblFilterSharpness
        '
        Me.lblFilterSharpness.AutoSize = True
        Me.lblFilterSharpness.Location = New System.Drawing.Point(215, 175)
        Me.lblFilterSharpness.Name = "lblFilterSharpness"
        Me.lblFilterSharpness.Size = New System.Drawing.Size(42, 13)
        Me.lblFilterSharpness.TabIndex = 38
        Me.lblFilterSharpness.Text = "Netteté"
        '
        'lblGrain
        '
        Me.lblGrain.AutoSize = True
        Me.lblGrain.Location = New System.Drawing.Point(6, 175)
        Me.lblGrain.Name = "lblGrain"
        Me.lblGrain.Size = New System.Drawing.Size(32, 13)
        Me.lblGrain.TabIndex = 37
        Me.lblGrain.Text = "Grain"
        '
        'lblContrast
        '
        Me.lblContrast.AutoSize = True
        Me.lblContrast.Location = New System.Drawing.Point(205, 38)
        Me.lblContrast.Name = "lblContrast"
        Me.lblContrast.Size = New System.Drawing.Size(52, 13)
        Me.lblContrast.TabIndex = 36
        Me.lblContrast.Text = "Contraste"
        '
        'lblTransparency
        '
        Me.lblTransparency.AutoSize = True
        Me.lblTransparency.Location = New System.Drawing.Point(6, 38)
        Me.lblTransparency.Name = "lblTransparency"
        Me.lblTransparency.Size = New System.Drawing.Size(78, 13)
        Me.lblTransparency.TabIndex = 35
        Me.lblTransparency.Text = "Transparences"
        '
        'lblFilterNeutral
        '
        Me.lblFilterNeutral.AutoSize = True
        Me.lblFilterNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterNeutral.Location = New System.Drawing.Point(114, 175)
        Me.lblFilterNeutral.Name = "lblFilterNeutral"
        Me.lblFilterNeutral.Size = New System.Drawing.Size(43, 13)
        Me.lblFilterNeutral.TabIndex = 34
        Me.lblFilterNeutral.Text = "neutre"
        '
        'lblContrastNeutral
        '
        Me.lblContrastNeutral.AutoSize = True
        Me.lblContrastNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContrastNeutral.Location = New System.Drawing.Point(114, 38)
        Me.lblContrastNeutral.Name = "lblContrastNeutral"
        Me.lblContrastNeutral.Size = New System.Drawing.Size(43, 13)
        Me.lblContrastNeutral.TabIndex = 33
        Me.lblContrastNeutral.Text = "neutre"
        '
        'trbFilter
        '
        Me.trbFilter.Location = New System.Drawing.Point(6, 143)
        Me.trbFilter.Maximum = 50
        Me.trbFilter.Minimum = -50
        Me.trbFilter.Name = "trbFilter"
        Me.trbFilter.Size = New System.Drawing.Size(251, 45)
        Me.trbFilter.TabIndex = 32
        Me.trbFilter.TickFrequency = 5
        Me.trbFilter.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'trbCombinedContrast
        '
        Me.trbCombinedContrast.Location = New System.Drawing.Point(6, 6)
        Me.trbCombinedContrast.Maximum = 100
        Me.trbCombinedContrast.Minimum = -100
        Me.trbCombinedContrast.Name = "trbCombinedContrast"
        Me.trbCombinedContrast.Size = New System.Drawing.Size(251, 45)
        Me.trbCombinedContrast.TabIndex = 31
        Me.trbCombinedContrast.TickFrequency = 5
        Me.trbCombinedContrast.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'tabPageContrast
        '
        Me.tabPageContrast.BackColor = System.Drawing.SystemColors.Control
        Me.tabPageContrast.Controls.Add(Me.chkAdvancedContrast)
        Me.tabPageContrast.Controls.Add(Me.cmbStepsShape)
        Me.tabPageContrast.Controls.Add(Me.pnlContrast)
        Me.tabPageContrast.Controls.Add(Me.cmbCtrSingleLaw)
        Me.tabPageContrast.Controls.Add(Me.rdContrastBySteps)
        Me.tabPageContrast.Controls.Add(Me.rdContrastSimple)
        Me.tabPageContrast.Controls.Add(Me.ExtSlBandWidth)
        Me.tabPageContrast.Controls.Add(Me.extSlContrastSimple)
        Me.tabPageContrast.Location = New System.Drawing.Point(4, 22)
        Me.tabPageContrast.Name = "tabPageContrast"
        Me.tabPageContrast.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageContrast.Size = New System.Drawing.Size(545, 327)
        Me.tabPageContrast.TabIndex = 0
        Me.tabPageContrast.Text = "Contraste"
        '
        'chkAdvancedContrast
        '
        Me.chkAdvancedContrast.AutoSize = True
        Me.chkAdvancedContrast.Location = New System.Drawing.Point(109, 7)
        Me.chkAdvancedContrast.Name = "chkAdvancedContrast"
        Me.chkAdvancedContrast.Size = New System.Drawing.Size(115, 17)
        Me.chkAdvancedContrast.TabIndex = 7
        Me.chkAdvancedContrast.TabStop = False
        Me.chkAdvancedContrast.Text = "Réglages avancés"
        Me.chkAdvancedContrast.UseVisualStyleBackColor = True
        '
        'cmbStepsShape
        '
        Me.cmbStepsShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStepsShape.FormattingEnabled = True
        Me.cmbStepsShape.Items.AddRange(New Object() {"Paliers", "Lignes", "Courbes"})
        Me.cmbStepsShape.Location = New System.Drawing.Point(6, 173)
        Me.cmbStepsShape.Name = "cmbStepsShape"
        Me.cmbStepsShape.Size = New System.Drawing.Size(251, 21)
        Me.cmbStepsShape.TabIndex = 5
        Me.cmbStepsShape.TabStop = False
        Me.cmbStepsShape.Visible = False
        '
        'pnlContrast
        '
        Me.pnlContrast.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlContrast.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlContrast.Location = New System.Drawing.Point(283, 6)
        Me.pnlContrast.Name = "pnlContrast"
        Me.pnlContrast.Size = New System.Drawing.Size(255, 255)
        Me.pnlContrast.TabIndex = 4
        Me.pnlContrast.Visible = False
        '
        'cmbCtrSingleLaw
        '
        Me.cmbCtrSingleLaw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCtrSingleLaw.FormattingEnabled = True
        Me.cmbCtrSingleLaw.Items.AddRange(New Object() {"Linéaire", "Gamma", "Asymptotique", "Bande étroite", "Bande étroite inverse"})
        Me.cmbCtrSingleLaw.Location = New System.Drawing.Point(6, 123)
        Me.cmbCtrSingleLaw.Name = "cmbCtrSingleLaw"
        Me.cmbCtrSingleLaw.Size = New System.Drawing.Size(251, 21)
        Me.cmbCtrSingleLaw.TabIndex = 3
        Me.cmbCtrSingleLaw.TabStop = False
        '
        'rdContrastBySteps
        '
        Me.rdContrastBySteps.AutoSize = True
        Me.rdContrastBySteps.Location = New System.Drawing.Point(7, 150)
        Me.rdContrastBySteps.Name = "rdContrastBySteps"
        Me.rdContrastBySteps.Size = New System.Drawing.Size(117, 17)
        Me.rdContrastBySteps.TabIndex = 1
        Me.rdContrastBySteps.Text = "Réglage par plages"
        Me.rdContrastBySteps.UseVisualStyleBackColor = True
        Me.rdContrastBySteps.Visible = False
        '
        'rdContrastSimple
        '
        Me.rdContrastSimple.AutoSize = True
        Me.rdContrastSimple.Checked = True
        Me.rdContrastSimple.Location = New System.Drawing.Point(6, 6)
        Me.rdContrastSimple.Name = "rdContrastSimple"
        Me.rdContrastSimple.Size = New System.Drawing.Size(97, 17)
        Me.rdContrastSimple.TabIndex = 0
        Me.rdContrastSimple.TabStop = True
        Me.rdContrastSimple.Text = "Réglage simple"
        Me.rdContrastSimple.UseVisualStyleBackColor = True
        Me.rdContrastSimple.Visible = False
        '
        'ExtSlBandWidth
        '
        Me.ExtSlBandWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExtSlBandWidth.decimalPoint = Byte.Parse("0")
        Me.ExtSlBandWidth.displayMode = Byte.Parse("1")
        Me.ExtSlBandWidth.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ExtSlBandWidth.Location = New System.Drawing.Point(6, 77)
        Me.ExtSlBandWidth.maximum = CType(100, Short)
        Me.ExtSlBandWidth.minimum = CType(0, Short)
        Me.ExtSlBandWidth.Name = "ExtSlBandWidth"
        Me.ExtSlBandWidth.pText = "Largeur de bande"
        Me.ExtSlBandWidth.ResetByClick = True
        Me.ExtSlBandWidth.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ExtSlBandWidth.Size = New System.Drawing.Size(251, 42)
        Me.ExtSlBandWidth.smallChange = 5
        Me.ExtSlBandWidth.TabIndex = 6
        Me.ExtSlBandWidth.TabStop = False
        Me.ExtSlBandWidth.tickFrequency = 10
        Me.ExtSlBandWidth.tickStyle = Byte.Parse("1")
        Me.ExtSlBandWidth.value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ExtSlBandWidth.Visible = False
        '
        'extSlContrastSimple
        '
        Me.extSlContrastSimple.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlContrastSimple.decimalPoint = Byte.Parse("0")
        Me.extSlContrastSimple.displayMode = Byte.Parse("1")
        Me.extSlContrastSimple.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlContrastSimple.Location = New System.Drawing.Point(6, 29)
        Me.extSlContrastSimple.maximum = CType(100, Short)
        Me.extSlContrastSimple.minimum = CType(-40, Short)
        Me.extSlContrastSimple.Name = "extSlContrastSimple"
        Me.extSlContrastSimple.pText = "Contraste"
        Me.extSlContrastSimple.ResetByClick = True
        Me.extSlContrastSimple.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlContrastSimple.Size = New System.Drawing.Size(252, 42)
        Me.extSlContrastSimple.smallChange = 5
        Me.extSlContrastSimple.TabIndex = 2
        Me.extSlContrastSimple.TabStop = False
        Me.extSlContrastSimple.tickFrequency = 10
        Me.extSlContrastSimple.tickStyle = Byte.Parse("1")
        Me.extSlContrastSimple.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'TabPageFilters
        '
        Me.TabPageFilters.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageFilters.Controls.Add(Me.pnRdSelectMode)
        Me.TabPageFilters.Controls.Add(Me.rdTransitionStrict)
        Me.TabPageFilters.Controls.Add(Me.rdTransitionSmooth)
        Me.TabPageFilters.Controls.Add(Me.btnShadeEnlightColorPeek)
        Me.TabPageFilters.Controls.Add(Me.lblShadeEnlightEnlightColor)
        Me.TabPageFilters.Controls.Add(Me.lblShadeEnlightSelectedColor)
        Me.TabPageFilters.Controls.Add(Me.lblShadeEnlightEnlighColorShow)
        Me.TabPageFilters.Controls.Add(Me.lblShadeEnlightSelectedColorShow)
        Me.TabPageFilters.Controls.Add(Me.chkShadeEnlight)
        Me.TabPageFilters.Controls.Add(Me.chkChromaScaleSymetrize)
        Me.TabPageFilters.Controls.Add(Me.chkInvert)
        Me.TabPageFilters.Controls.Add(Me.cmbShadesValue)
        Me.TabPageFilters.Controls.Add(Me.chkGradesValues)
        Me.TabPageFilters.Controls.Add(Me.btnAutoExposure)
        Me.TabPageFilters.Controls.Add(Me.pctPeriodicScale)
        Me.TabPageFilters.Controls.Add(Me.extSlShadeEnlightLuminosity)
        Me.TabPageFilters.Controls.Add(Me.extSlShadeSelectivity)
        Me.TabPageFilters.Controls.Add(Me.extSlScalePeriod)
        Me.TabPageFilters.Controls.Add(Me.extSlSaturation)
        Me.TabPageFilters.Controls.Add(Me.extSlLuminosity)
        Me.TabPageFilters.Location = New System.Drawing.Point(4, 22)
        Me.TabPageFilters.Name = "TabPageFilters"
        Me.TabPageFilters.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageFilters.Size = New System.Drawing.Size(545, 327)
        Me.TabPageFilters.TabIndex = 1
        Me.TabPageFilters.Text = "Lumière et couleurs"
        '
        'pnRdSelectMode
        '
        Me.pnRdSelectMode.Controls.Add(Me.rdShadeEnlightByGrey)
        Me.pnRdSelectMode.Controls.Add(Me.rdShadeEnlightByColor)
        Me.pnRdSelectMode.Location = New System.Drawing.Point(280, 24)
        Me.pnRdSelectMode.Name = "pnRdSelectMode"
        Me.pnRdSelectMode.Size = New System.Drawing.Size(169, 44)
        Me.pnRdSelectMode.TabIndex = 25
        '
        'rdShadeEnlightByGrey
        '
        Me.rdShadeEnlightByGrey.AutoSize = True
        Me.rdShadeEnlightByGrey.Checked = True
        Me.rdShadeEnlightByGrey.Location = New System.Drawing.Point(3, 3)
        Me.rdShadeEnlightByGrey.Name = "rdShadeEnlightByGrey"
        Me.rdShadeEnlightByGrey.Size = New System.Drawing.Size(161, 17)
        Me.rdShadeEnlightByGrey.TabIndex = 14
        Me.rdShadeEnlightByGrey.TabStop = True
        Me.rdShadeEnlightByGrey.Text = "Par rapport au niveau de gris"
        Me.rdShadeEnlightByGrey.UseVisualStyleBackColor = True
        Me.rdShadeEnlightByGrey.Visible = False
        '
        'rdShadeEnlightByColor
        '
        Me.rdShadeEnlightByColor.AutoSize = True
        Me.rdShadeEnlightByColor.Location = New System.Drawing.Point(3, 24)
        Me.rdShadeEnlightByColor.Name = "rdShadeEnlightByColor"
        Me.rdShadeEnlightByColor.Size = New System.Drawing.Size(135, 17)
        Me.rdShadeEnlightByColor.TabIndex = 15
        Me.rdShadeEnlightByColor.Text = "Par rapport à la couleur"
        Me.rdShadeEnlightByColor.UseVisualStyleBackColor = True
        Me.rdShadeEnlightByColor.Visible = False
        '
        'rdTransitionStrict
        '
        Me.rdTransitionStrict.AutoSize = True
        Me.rdTransitionStrict.Location = New System.Drawing.Point(455, 47)
        Me.rdTransitionStrict.Name = "rdTransitionStrict"
        Me.rdTransitionStrict.Size = New System.Drawing.Size(49, 17)
        Me.rdTransitionStrict.TabIndex = 24
        Me.rdTransitionStrict.Text = "Strict"
        Me.rdTransitionStrict.UseVisualStyleBackColor = True
        Me.rdTransitionStrict.Visible = False
        '
        'rdTransitionSmooth
        '
        Me.rdTransitionSmooth.AutoSize = True
        Me.rdTransitionSmooth.Checked = True
        Me.rdTransitionSmooth.Location = New System.Drawing.Point(455, 29)
        Me.rdTransitionSmooth.Name = "rdTransitionSmooth"
        Me.rdTransitionSmooth.Size = New System.Drawing.Size(71, 17)
        Me.rdTransitionSmooth.TabIndex = 23
        Me.rdTransitionSmooth.TabStop = True
        Me.rdTransitionSmooth.Text = "Progressif"
        Me.rdTransitionSmooth.UseVisualStyleBackColor = True
        Me.rdTransitionSmooth.Visible = False
        '
        'btnShadeEnlightColorPeek
        '
        Me.btnShadeEnlightColorPeek.Location = New System.Drawing.Point(451, 115)
        Me.btnShadeEnlightColorPeek.Name = "btnShadeEnlightColorPeek"
        Me.btnShadeEnlightColorPeek.Size = New System.Drawing.Size(75, 23)
        Me.btnShadeEnlightColorPeek.TabIndex = 21
        Me.btnShadeEnlightColorPeek.Text = "Prélever"
        Me.btnShadeEnlightColorPeek.UseVisualStyleBackColor = True
        Me.btnShadeEnlightColorPeek.Visible = False
        '
        'lblShadeEnlightEnlightColor
        '
        Me.lblShadeEnlightEnlightColor.AutoSize = True
        Me.lblShadeEnlightEnlightColor.Location = New System.Drawing.Point(295, 152)
        Me.lblShadeEnlightEnlightColor.Name = "lblShadeEnlightEnlightColor"
        Me.lblShadeEnlightEnlightColor.Size = New System.Drawing.Size(109, 13)
        Me.lblShadeEnlightEnlightColor.TabIndex = 19
        Me.lblShadeEnlightEnlightColor.Text = "Couleur de surlignage"
        Me.lblShadeEnlightEnlightColor.Visible = False
        '
        'lblShadeEnlightSelectedColor
        '
        Me.lblShadeEnlightSelectedColor.AutoSize = True
        Me.lblShadeEnlightSelectedColor.Location = New System.Drawing.Point(295, 120)
        Me.lblShadeEnlightSelectedColor.Name = "lblShadeEnlightSelectedColor"
        Me.lblShadeEnlightSelectedColor.Size = New System.Drawing.Size(96, 13)
        Me.lblShadeEnlightSelectedColor.TabIndex = 18
        Me.lblShadeEnlightSelectedColor.Text = "Nuance à surligner"
        Me.lblShadeEnlightSelectedColor.Visible = False
        '
        'lblShadeEnlightEnlighColorShow
        '
        Me.lblShadeEnlightEnlighColorShow.BackColor = System.Drawing.Color.Blue
        Me.lblShadeEnlightEnlighColorShow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShadeEnlightEnlighColorShow.Location = New System.Drawing.Point(406, 148)
        Me.lblShadeEnlightEnlighColorShow.Name = "lblShadeEnlightEnlighColorShow"
        Me.lblShadeEnlightEnlighColorShow.Size = New System.Drawing.Size(39, 23)
        Me.lblShadeEnlightEnlighColorShow.TabIndex = 17
        Me.lblShadeEnlightEnlighColorShow.Visible = False
        '
        'lblShadeEnlightSelectedColorShow
        '
        Me.lblShadeEnlightSelectedColorShow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblShadeEnlightSelectedColorShow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShadeEnlightSelectedColorShow.Location = New System.Drawing.Point(406, 115)
        Me.lblShadeEnlightSelectedColorShow.Name = "lblShadeEnlightSelectedColorShow"
        Me.lblShadeEnlightSelectedColorShow.Size = New System.Drawing.Size(39, 23)
        Me.lblShadeEnlightSelectedColorShow.TabIndex = 16
        Me.lblShadeEnlightSelectedColorShow.Visible = False
        '
        'chkShadeEnlight
        '
        Me.chkShadeEnlight.AutoSize = True
        Me.chkShadeEnlight.Location = New System.Drawing.Point(280, 6)
        Me.chkShadeEnlight.Name = "chkShadeEnlight"
        Me.chkShadeEnlight.Size = New System.Drawing.Size(127, 17)
        Me.chkShadeEnlight.TabIndex = 13
        Me.chkShadeEnlight.Text = "Surligner une nuance"
        Me.chkShadeEnlight.UseVisualStyleBackColor = True
        '
        'chkChromaScaleSymetrize
        '
        Me.chkChromaScaleSymetrize.AutoSize = True
        Me.chkChromaScaleSymetrize.Location = New System.Drawing.Point(6, 147)
        Me.chkChromaScaleSymetrize.Name = "chkChromaScaleSymetrize"
        Me.chkChromaScaleSymetrize.Size = New System.Drawing.Size(74, 17)
        Me.chkChromaScaleSymetrize.TabIndex = 12
        Me.chkChromaScaleSymetrize.TabStop = False
        Me.chkChromaScaleSymetrize.Text = "Symétriser"
        Me.chkChromaScaleSymetrize.UseVisualStyleBackColor = True
        Me.chkChromaScaleSymetrize.Visible = False
        '
        'chkInvert
        '
        Me.chkInvert.AutoSize = True
        Me.chkInvert.Location = New System.Drawing.Point(5, 101)
        Me.chkInvert.Name = "chkInvert"
        Me.chkInvert.Size = New System.Drawing.Size(123, 17)
        Me.chkInvert.TabIndex = 8
        Me.chkInvert.TabStop = False
        Me.chkInvert.Text = "Inverser les couleurs"
        Me.chkInvert.UseVisualStyleBackColor = True
        '
        'cmbShadesValue
        '
        Me.cmbShadesValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShadesValue.FormattingEnabled = True
        Me.cmbShadesValue.Items.AddRange(New Object() {"Niveaux de gris", "Echelle de chaleur", "Echelle chromatique", "Echelle chromatique étendue", "Echelle RVB", "Echelle RVB étendue"})
        Me.cmbShadesValue.Location = New System.Drawing.Point(3, 257)
        Me.cmbShadesValue.Name = "cmbShadesValue"
        Me.cmbShadesValue.Size = New System.Drawing.Size(251, 21)
        Me.cmbShadesValue.TabIndex = 6
        Me.cmbShadesValue.TabStop = False
        Me.cmbShadesValue.Visible = False
        '
        'chkGradesValues
        '
        Me.chkGradesValues.AutoSize = True
        Me.chkGradesValues.Location = New System.Drawing.Point(6, 124)
        Me.chkGradesValues.Name = "chkGradesValues"
        Me.chkGradesValues.Size = New System.Drawing.Size(108, 17)
        Me.chkGradesValues.TabIndex = 5
        Me.chkGradesValues.TabStop = False
        Me.chkGradesValues.Text = "Fausses couleurs"
        Me.chkGradesValues.UseVisualStyleBackColor = True
        '
        'btnAutoExposure
        '
        Me.btnAutoExposure.BackgroundImage = My.Resources.Resources.grp_lightbulb_on
        Me.btnAutoExposure.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAutoExposure.Location = New System.Drawing.Point(215, 101)
        Me.btnAutoExposure.Name = "btnAutoExposure"
        Me.btnAutoExposure.Size = New System.Drawing.Size(41, 40)
        Me.btnAutoExposure.TabIndex = 11
        Me.btnAutoExposure.TabStop = False
        Me.btnAutoExposure.UseVisualStyleBackColor = True
        '
        'pctPeriodicScale
        '
        Me.pctPeriodicScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctPeriodicScale.Location = New System.Drawing.Point(1, 218)
        Me.pctPeriodicScale.Name = "pctPeriodicScale"
        Me.pctPeriodicScale.Size = New System.Drawing.Size(256, 33)
        Me.pctPeriodicScale.TabIndex = 10
        Me.pctPeriodicScale.TabStop = False
        Me.pctPeriodicScale.Visible = False
        '
        'extSlShadeEnlightLuminosity
        '
        Me.extSlShadeEnlightLuminosity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlShadeEnlightLuminosity.decimalPoint = Byte.Parse("0")
        Me.extSlShadeEnlightLuminosity.displayMode = Byte.Parse("1")
        Me.extSlShadeEnlightLuminosity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlShadeEnlightLuminosity.Location = New System.Drawing.Point(280, 70)
        Me.extSlShadeEnlightLuminosity.maximum = CType(255, Short)
        Me.extSlShadeEnlightLuminosity.minimum = CType(0, Short)
        Me.extSlShadeEnlightLuminosity.Name = "extSlShadeEnlightLuminosity"
        Me.extSlShadeEnlightLuminosity.pText = "Luminosité"
        Me.extSlShadeEnlightLuminosity.ResetByClick = True
        Me.extSlShadeEnlightLuminosity.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlShadeEnlightLuminosity.Size = New System.Drawing.Size(251, 42)
        Me.extSlShadeEnlightLuminosity.smallChange = 1
        Me.extSlShadeEnlightLuminosity.TabIndex = 22
        Me.extSlShadeEnlightLuminosity.tickFrequency = 10
        Me.extSlShadeEnlightLuminosity.tickStyle = Byte.Parse("1")
        Me.extSlShadeEnlightLuminosity.value = New Decimal(New Integer() {224, 0, 0, 0})
        Me.extSlShadeEnlightLuminosity.Visible = False
        '
        'extSlShadeSelectivity
        '
        Me.extSlShadeSelectivity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlShadeSelectivity.decimalPoint = Byte.Parse("0")
        Me.extSlShadeSelectivity.displayMode = Byte.Parse("1")
        Me.extSlShadeSelectivity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlShadeSelectivity.Location = New System.Drawing.Point(280, 181)
        Me.extSlShadeSelectivity.maximum = CType(100, Short)
        Me.extSlShadeSelectivity.minimum = CType(0, Short)
        Me.extSlShadeSelectivity.Name = "extSlShadeSelectivity"
        Me.extSlShadeSelectivity.pText = "Sélectivité"
        Me.extSlShadeSelectivity.ResetByClick = True
        Me.extSlShadeSelectivity.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlShadeSelectivity.Size = New System.Drawing.Size(251, 42)
        Me.extSlShadeSelectivity.smallChange = 1
        Me.extSlShadeSelectivity.TabIndex = 20
        Me.extSlShadeSelectivity.tickFrequency = 10
        Me.extSlShadeSelectivity.tickStyle = Byte.Parse("1")
        Me.extSlShadeSelectivity.value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.extSlShadeSelectivity.Visible = False
        '
        'extSlScalePeriod
        '
        Me.extSlScalePeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlScalePeriod.decimalPoint = Byte.Parse("0")
        Me.extSlScalePeriod.displayMode = Byte.Parse("1")
        Me.extSlScalePeriod.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlScalePeriod.Location = New System.Drawing.Point(2, 170)
        Me.extSlScalePeriod.maximum = CType(5, Short)
        Me.extSlScalePeriod.minimum = CType(1, Short)
        Me.extSlScalePeriod.Name = "extSlScalePeriod"
        Me.extSlScalePeriod.pText = "Périodicité"
        Me.extSlScalePeriod.ResetByClick = True
        Me.extSlScalePeriod.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlScalePeriod.Size = New System.Drawing.Size(256, 42)
        Me.extSlScalePeriod.smallChange = 1
        Me.extSlScalePeriod.TabIndex = 9
        Me.extSlScalePeriod.TabStop = False
        Me.extSlScalePeriod.tickFrequency = 1
        Me.extSlScalePeriod.tickStyle = Byte.Parse("1")
        Me.extSlScalePeriod.value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlScalePeriod.Visible = False
        '
        'extSlSaturation
        '
        Me.extSlSaturation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlSaturation.decimalPoint = Byte.Parse("0")
        Me.extSlSaturation.displayMode = Byte.Parse("1")
        Me.extSlSaturation.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlSaturation.Location = New System.Drawing.Point(6, 53)
        Me.extSlSaturation.maximum = CType(50, Short)
        Me.extSlSaturation.minimum = CType(-50, Short)
        Me.extSlSaturation.Name = "extSlSaturation"
        Me.extSlSaturation.pText = "Saturation"
        Me.extSlSaturation.ResetByClick = True
        Me.extSlSaturation.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlSaturation.Size = New System.Drawing.Size(251, 42)
        Me.extSlSaturation.smallChange = 1
        Me.extSlSaturation.TabIndex = 4
        Me.extSlSaturation.TabStop = False
        Me.extSlSaturation.tickFrequency = 10
        Me.extSlSaturation.tickStyle = Byte.Parse("1")
        Me.extSlSaturation.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'extSlLuminosity
        '
        Me.extSlLuminosity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlLuminosity.decimalPoint = Byte.Parse("0")
        Me.extSlLuminosity.displayMode = Byte.Parse("1")
        Me.extSlLuminosity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlLuminosity.Location = New System.Drawing.Point(6, 6)
        Me.extSlLuminosity.maximum = CType(50, Short)
        Me.extSlLuminosity.minimum = CType(-50, Short)
        Me.extSlLuminosity.Name = "extSlLuminosity"
        Me.extSlLuminosity.pText = "Luminosité"
        Me.extSlLuminosity.ResetByClick = True
        Me.extSlLuminosity.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlLuminosity.Size = New System.Drawing.Size(251, 42)
        Me.extSlLuminosity.smallChange = 1
        Me.extSlLuminosity.TabIndex = 3
        Me.extSlLuminosity.TabStop = False
        Me.extSlLuminosity.tickFrequency = 10
        Me.extSlLuminosity.tickStyle = Byte.Parse("1")
        Me.extSlLuminosity.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tabFilters
        '
        Me.tabFilters.BackColor = System.Drawing.SystemColors.Control
        Me.tabFilters.Controls.Add(Me.eslEffectRatio)
        Me.tabFilters.Controls.Add(Me.pnlAdvancedFilter)
        Me.tabFilters.Controls.Add(Me.chkFilterAdvanced)
        Me.tabFilters.Controls.Add(Me.chkFilterApply)
        Me.tabFilters.Controls.Add(Me.cmbFilterChoice)
        Me.tabFilters.Location = New System.Drawing.Point(4, 22)
        Me.tabFilters.Name = "tabFilters"
        Me.tabFilters.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFilters.Size = New System.Drawing.Size(545, 327)
        Me.tabFilters.TabIndex = 3
        Me.tabFilters.Text = "Traitements"
        '
        'eslEffectRatio
        '
        Me.eslEffectRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslEffectRatio.decimalPoint = Byte.Parse("0")
        Me.eslEffectRatio.displayMode = Byte.Parse("1")
        Me.eslEffectRatio.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslEffectRatio.Location = New System.Drawing.Point(5, 77)
        Me.eslEffectRatio.maximum = CType(100, Short)
        Me.eslEffectRatio.minimum = CType(0, Short)
        Me.eslEffectRatio.Name = "eslEffectRatio"
        Me.eslEffectRatio.pText = "Effet"
        Me.eslEffectRatio.ResetByClick = True
        Me.eslEffectRatio.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslEffectRatio.Size = New System.Drawing.Size(246, 49)
        Me.eslEffectRatio.smallChange = 5
        Me.eslEffectRatio.TabIndex = 4
        Me.eslEffectRatio.tickFrequency = CType(10, Byte)
        Me.eslEffectRatio.tickStyle = Byte.Parse("1")
        Me.eslEffectRatio.value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'pnlAdvancedFilter
        '
        Me.pnlAdvancedFilter.Controls.Add(Me.extSlFilterPasses)
        Me.pnlAdvancedFilter.Controls.Add(Me.eSlFilterSelectivity)
        Me.pnlAdvancedFilter.Controls.Add(Me.eSlFilterRadius)
        Me.pnlAdvancedFilter.Location = New System.Drawing.Point(5, 132)
        Me.pnlAdvancedFilter.Name = "pnlAdvancedFilter"
        Me.pnlAdvancedFilter.Size = New System.Drawing.Size(252, 177)
        Me.pnlAdvancedFilter.TabIndex = 3
        Me.pnlAdvancedFilter.Visible = False
        '
        'extSlFilterPasses
        '
        Me.extSlFilterPasses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlFilterPasses.decimalPoint = Byte.Parse("0")
        Me.extSlFilterPasses.displayMode = Byte.Parse("1")
        Me.extSlFilterPasses.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlFilterPasses.Location = New System.Drawing.Point(0, 8)
        Me.extSlFilterPasses.maximum = CType(10, Short)
        Me.extSlFilterPasses.minimum = CType(1, Short)
        Me.extSlFilterPasses.Name = "extSlFilterPasses"
        Me.extSlFilterPasses.pText = "Nombre de passes"
        Me.extSlFilterPasses.ResetByClick = True
        Me.extSlFilterPasses.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlFilterPasses.Size = New System.Drawing.Size(246, 49)
        Me.extSlFilterPasses.smallChange = 1
        Me.extSlFilterPasses.TabIndex = 2
        Me.extSlFilterPasses.tickFrequency = CType(1, Byte)
        Me.extSlFilterPasses.tickStyle = Byte.Parse("2")
        Me.extSlFilterPasses.value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'eSlFilterSelectivity
        '
        Me.eSlFilterSelectivity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eSlFilterSelectivity.decimalPoint = Byte.Parse("0")
        Me.eSlFilterSelectivity.displayMode = Byte.Parse("1")
        Me.eSlFilterSelectivity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eSlFilterSelectivity.Location = New System.Drawing.Point(0, 118)
        Me.eSlFilterSelectivity.maximum = CType(200, Short)
        Me.eSlFilterSelectivity.minimum = CType(1, Short)
        Me.eSlFilterSelectivity.Name = "eSlFilterSelectivity"
        Me.eSlFilterSelectivity.pText = "Sélectivité"
        Me.eSlFilterSelectivity.ResetByClick = True
        Me.eSlFilterSelectivity.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eSlFilterSelectivity.Size = New System.Drawing.Size(246, 49)
        Me.eSlFilterSelectivity.smallChange = 1
        Me.eSlFilterSelectivity.TabIndex = 1
        Me.eSlFilterSelectivity.tickFrequency = CType(1, Byte)
        Me.eSlFilterSelectivity.tickStyle = Byte.Parse("2")
        Me.eSlFilterSelectivity.value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'eSlFilterRadius
        '
        Me.eSlFilterRadius.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eSlFilterRadius.decimalPoint = Byte.Parse("0")
        Me.eSlFilterRadius.displayMode = Byte.Parse("1")
        Me.eSlFilterRadius.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eSlFilterRadius.Location = New System.Drawing.Point(0, 63)
        Me.eSlFilterRadius.maximum = CType(20, Short)
        Me.eSlFilterRadius.minimum = CType(1, Short)
        Me.eSlFilterRadius.Name = "eSlFilterRadius"
        Me.eSlFilterRadius.pText = "Taille"
        Me.eSlFilterRadius.ResetByClick = True
        Me.eSlFilterRadius.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eSlFilterRadius.Size = New System.Drawing.Size(246, 49)
        Me.eSlFilterRadius.smallChange = 1
        Me.eSlFilterRadius.TabIndex = 0
        Me.eSlFilterRadius.tickFrequency = CType(1, Byte)
        Me.eSlFilterRadius.tickStyle = Byte.Parse("2")
        Me.eSlFilterRadius.value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkFilterAdvanced
        '
        Me.chkFilterAdvanced.AutoSize = True
        Me.chkFilterAdvanced.Location = New System.Drawing.Point(5, 54)
        Me.chkFilterAdvanced.Name = "chkFilterAdvanced"
        Me.chkFilterAdvanced.Size = New System.Drawing.Size(123, 17)
        Me.chkFilterAdvanced.TabIndex = 2
        Me.chkFilterAdvanced.Text = "Paramètres avancés"
        Me.chkFilterAdvanced.UseVisualStyleBackColor = True
        '
        'chkFilterApply
        '
        Me.chkFilterApply.AutoSize = True
        Me.chkFilterApply.Location = New System.Drawing.Point(6, 31)
        Me.chkFilterApply.Name = "chkFilterApply"
        Me.chkFilterApply.Size = New System.Drawing.Size(130, 17)
        Me.chkFilterApply.TabIndex = 1
        Me.chkFilterApply.Text = "Appliquer le traitement"
        Me.chkFilterApply.UseVisualStyleBackColor = True
        '
        'cmbFilterChoice
        '
        Me.cmbFilterChoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterChoice.FormattingEnabled = True
        Me.cmbFilterChoice.Items.AddRange(New Object() {"Lissage", "Lissage adaptatif", "Netteté 1", "Netteté 2", "Netteté 3", "Amincir l'encre", "Epaissir l'encre"})
        Me.cmbFilterChoice.Location = New System.Drawing.Point(6, 6)
        Me.cmbFilterChoice.Name = "cmbFilterChoice"
        Me.cmbFilterChoice.Size = New System.Drawing.Size(251, 21)
        Me.cmbFilterChoice.TabIndex = 0
        '
        'tabInk
        '
        Me.tabInk.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabInk.Controls.Add(Me.pnlInkIsBusy)
        Me.tabInk.Controls.Add(Me.pnlInkFull)
        Me.tabInk.Controls.Add(Me.rdInkFull)
        Me.tabInk.Controls.Add(Me.rdInkSimple)
        Me.tabInk.Controls.Add(Me.btnInkUnify)
        Me.tabInk.Controls.Add(Me.btnInkShade)
        Me.tabInk.Controls.Add(Me.btnInkPlainColorModify)
        Me.tabInk.Controls.Add(Me.btnInkBorderColorModify)
        Me.tabInk.Controls.Add(Me.Label9)
        Me.tabInk.Controls.Add(Me.Label8)
        Me.tabInk.Controls.Add(Me.lblInkPlain)
        Me.tabInk.Controls.Add(Me.lblInkBorder)
        Me.tabInk.Controls.Add(Me.btnPaperColor)
        Me.tabInk.Controls.Add(Me.lblPaperColor)
        Me.tabInk.Controls.Add(Me.Label6)
        Me.tabInk.Controls.Add(Me.btnInkEdgeColorModify)
        Me.tabInk.Controls.Add(Me.lblInkEdge)
        Me.tabInk.Controls.Add(Me.Label7)
        Me.tabInk.Controls.Add(Me.btnInkSettings)
        Me.tabInk.Controls.Add(Me.btnInkPeek)
        Me.tabInk.Controls.Add(Me.extSlInkPath)
        Me.tabInk.Controls.Add(Me.extSlPaperMix)
        Me.tabInk.Controls.Add(Me.extSlInkMix)
        Me.tabInk.Location = New System.Drawing.Point(4, 22)
        Me.tabInk.Name = "tabInk"
        Me.tabInk.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInk.Size = New System.Drawing.Size(545, 327)
        Me.tabInk.TabIndex = 4
        Me.tabInk.Text = "Encre"
        Me.tabInk.ToolTipText = "Discrimination entre encre et papier"
        '
        'pnlInkIsBusy
        '
        Me.pnlInkIsBusy.Controls.Add(Me.btnInkAdvancedSettings)
        Me.pnlInkIsBusy.Controls.Add(Me.lstInkProgress)
        Me.pnlInkIsBusy.Controls.Add(Me.btnShowInkProgress)
        Me.pnlInkIsBusy.Controls.Add(Me.ProgressBar1)
        Me.pnlInkIsBusy.Controls.Add(Me.Label5)
        Me.pnlInkIsBusy.Location = New System.Drawing.Point(3, 451)
        Me.pnlInkIsBusy.Name = "pnlInkIsBusy"
        Me.pnlInkIsBusy.Size = New System.Drawing.Size(260, 415)
        Me.pnlInkIsBusy.TabIndex = 8
        Me.pnlInkIsBusy.Visible = False
        '
        'btnInkAdvancedSettings
        '
        Me.btnInkAdvancedSettings.Location = New System.Drawing.Point(84, 68)
        Me.btnInkAdvancedSettings.Name = "btnInkAdvancedSettings"
        Me.btnInkAdvancedSettings.Size = New System.Drawing.Size(164, 23)
        Me.btnInkAdvancedSettings.TabIndex = 4
        Me.btnInkAdvancedSettings.Text = "Paramètres avancés"
        Me.btnInkAdvancedSettings.UseVisualStyleBackColor = True
        '
        'lstInkProgress
        '
        Me.lstInkProgress.FormattingEnabled = True
        Me.lstInkProgress.Location = New System.Drawing.Point(6, 97)
        Me.lstInkProgress.Name = "lstInkProgress"
        Me.lstInkProgress.Size = New System.Drawing.Size(242, 264)
        Me.lstInkProgress.TabIndex = 3
        Me.lstInkProgress.Visible = False
        '
        'btnShowInkProgress
        '
        Me.btnShowInkProgress.Location = New System.Drawing.Point(3, 68)
        Me.btnShowInkProgress.Name = "btnShowInkProgress"
        Me.btnShowInkProgress.Size = New System.Drawing.Size(75, 23)
        Me.btnShowInkProgress.TabIndex = 2
        Me.btnShowInkProgress.Text = "Détails"
        Me.btnShowInkProgress.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 39)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(242, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 1
        Me.ProgressBar1.Value = 100
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(245, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Localisation de l'encre en cours. Veuillez patienter."
        '
        'pnlInkFull
        '
        Me.pnlInkFull.Controls.Add(Me.btnInkUnify_Ext)
        Me.pnlInkFull.Controls.Add(Me.btnInkShade_Ext)
        Me.pnlInkFull.Controls.Add(Me.btnInkPeek_Ext)
        Me.pnlInkFull.Controls.Add(Me.lblInkPlain_Ext)
        Me.pnlInkFull.Controls.Add(Me.eslInkPlain_Ext)
        Me.pnlInkFull.Controls.Add(Me.lblInkBorder_Ext)
        Me.pnlInkFull.Controls.Add(Me.eslInkEdge_Ext)
        Me.pnlInkFull.Controls.Add(Me.lblInkEdge_Ext)
        Me.pnlInkFull.Controls.Add(Me.eslInkBorder_Ext)
        Me.pnlInkFull.Controls.Add(Me.lblPaperColor_Ext)
        Me.pnlInkFull.Controls.Add(Me.eslPaperRatio)
        Me.pnlInkFull.Location = New System.Drawing.Point(6, 43)
        Me.pnlInkFull.Name = "pnlInkFull"
        Me.pnlInkFull.Size = New System.Drawing.Size(258, 281)
        Me.pnlInkFull.TabIndex = 22
        Me.pnlInkFull.Visible = False
        '
        'btnInkUnify_Ext
        '
        Me.btnInkUnify_Ext.Location = New System.Drawing.Point(88, 237)
        Me.btnInkUnify_Ext.Name = "btnInkUnify_Ext"
        Me.btnInkUnify_Ext.Size = New System.Drawing.Size(75, 23)
        Me.btnInkUnify_Ext.TabIndex = 17
        Me.btnInkUnify_Ext.Text = "Uni"
        Me.btnInkUnify_Ext.UseVisualStyleBackColor = True
        '
        'btnInkShade_Ext
        '
        Me.btnInkShade_Ext.Location = New System.Drawing.Point(7, 237)
        Me.btnInkShade_Ext.Name = "btnInkShade_Ext"
        Me.btnInkShade_Ext.Size = New System.Drawing.Size(75, 23)
        Me.btnInkShade_Ext.TabIndex = 16
        Me.btnInkShade_Ext.Text = "Dégradé"
        Me.btnInkShade_Ext.UseVisualStyleBackColor = True
        '
        'btnInkPeek_Ext
        '
        Me.btnInkPeek_Ext.Location = New System.Drawing.Point(3, 57)
        Me.btnInkPeek_Ext.Name = "btnInkPeek_Ext"
        Me.btnInkPeek_Ext.Size = New System.Drawing.Size(160, 23)
        Me.btnInkPeek_Ext.TabIndex = 15
        Me.btnInkPeek_Ext.Text = "Prélever la couleur du papier"
        Me.btnInkPeek_Ext.UseVisualStyleBackColor = True
        '
        'lblInkPlain_Ext
        '
        Me.lblInkPlain_Ext.BackColor = System.Drawing.Color.Maroon
        Me.lblInkPlain_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInkPlain_Ext.Location = New System.Drawing.Point(7, 211)
        Me.lblInkPlain_Ext.Name = "lblInkPlain_Ext"
        Me.lblInkPlain_Ext.Size = New System.Drawing.Size(45, 17)
        Me.lblInkPlain_Ext.TabIndex = 14
        '
        'eslInkPlain_Ext
        '
        Me.eslInkPlain_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslInkPlain_Ext.decimalPoint = Byte.Parse("0")
        Me.eslInkPlain_Ext.displayMode = Byte.Parse("2")
        Me.eslInkPlain_Ext.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslInkPlain_Ext.Location = New System.Drawing.Point(3, 185)
        Me.eslInkPlain_Ext.maximum = CType(100, Short)
        Me.eslInkPlain_Ext.minimum = CType(0, Short)
        Me.eslInkPlain_Ext.Name = "eslInkPlain_Ext"
        Me.eslInkPlain_Ext.pText = "Original                                           encre"
        Me.eslInkPlain_Ext.ResetByClick = True
        Me.eslInkPlain_Ext.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslInkPlain_Ext.Size = New System.Drawing.Size(251, 46)
        Me.eslInkPlain_Ext.smallChange = 1
        Me.eslInkPlain_Ext.TabIndex = 13
        Me.eslInkPlain_Ext.tickFrequency = 5
        Me.eslInkPlain_Ext.tickStyle = Byte.Parse("1")
        Me.eslInkPlain_Ext.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'lblInkBorder_Ext
        '
        Me.lblInkBorder_Ext.BackColor = System.Drawing.Color.Red
        Me.lblInkBorder_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInkBorder_Ext.Location = New System.Drawing.Point(7, 161)
        Me.lblInkBorder_Ext.Name = "lblInkBorder_Ext"
        Me.lblInkBorder_Ext.Size = New System.Drawing.Size(45, 17)
        Me.lblInkBorder_Ext.TabIndex = 12
        '
        'eslInkEdge_Ext
        '
        Me.eslInkEdge_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslInkEdge_Ext.decimalPoint = Byte.Parse("0")
        Me.eslInkEdge_Ext.displayMode = Byte.Parse("2")
        Me.eslInkEdge_Ext.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslInkEdge_Ext.Location = New System.Drawing.Point(3, 135)
        Me.eslInkEdge_Ext.maximum = CType(100, Short)
        Me.eslInkEdge_Ext.minimum = CType(0, Short)
        Me.eslInkEdge_Ext.Name = "eslInkEdge_Ext"
        Me.eslInkEdge_Ext.pText = "Original                                  Bord encre"
        Me.eslInkEdge_Ext.ResetByClick = True
        Me.eslInkEdge_Ext.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslInkEdge_Ext.Size = New System.Drawing.Size(251, 46)
        Me.eslInkEdge_Ext.smallChange = 1
        Me.eslInkEdge_Ext.TabIndex = 11
        Me.eslInkEdge_Ext.tickFrequency = 5
        Me.eslInkEdge_Ext.tickStyle = Byte.Parse("1")
        Me.eslInkEdge_Ext.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'lblInkEdge_Ext
        '
        Me.lblInkEdge_Ext.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblInkEdge_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInkEdge_Ext.Location = New System.Drawing.Point(7, 112)
        Me.lblInkEdge_Ext.Name = "lblInkEdge_Ext"
        Me.lblInkEdge_Ext.Size = New System.Drawing.Size(45, 17)
        Me.lblInkEdge_Ext.TabIndex = 10
        '
        'eslInkBorder_Ext
        '
        Me.eslInkBorder_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslInkBorder_Ext.decimalPoint = Byte.Parse("0")
        Me.eslInkBorder_Ext.displayMode = Byte.Parse("2")
        Me.eslInkBorder_Ext.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslInkBorder_Ext.Location = New System.Drawing.Point(3, 86)
        Me.eslInkBorder_Ext.maximum = CType(100, Short)
        Me.eslInkBorder_Ext.minimum = CType(0, Short)
        Me.eslInkBorder_Ext.Name = "eslInkBorder_Ext"
        Me.eslInkBorder_Ext.pText = "Original                                Limite encre"
        Me.eslInkBorder_Ext.ResetByClick = True
        Me.eslInkBorder_Ext.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslInkBorder_Ext.Size = New System.Drawing.Size(251, 46)
        Me.eslInkBorder_Ext.smallChange = 1
        Me.eslInkBorder_Ext.TabIndex = 9
        Me.eslInkBorder_Ext.tickFrequency = 5
        Me.eslInkBorder_Ext.tickStyle = Byte.Parse("1")
        Me.eslInkBorder_Ext.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'lblPaperColor_Ext
        '
        Me.lblPaperColor_Ext.BackColor = System.Drawing.Color.White
        Me.lblPaperColor_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPaperColor_Ext.Location = New System.Drawing.Point(7, 32)
        Me.lblPaperColor_Ext.Name = "lblPaperColor_Ext"
        Me.lblPaperColor_Ext.Size = New System.Drawing.Size(45, 17)
        Me.lblPaperColor_Ext.TabIndex = 8
        '
        'eslPaperRatio
        '
        Me.eslPaperRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslPaperRatio.decimalPoint = Byte.Parse("0")
        Me.eslPaperRatio.displayMode = Byte.Parse("2")
        Me.eslPaperRatio.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslPaperRatio.Location = New System.Drawing.Point(3, 5)
        Me.eslPaperRatio.maximum = CType(100, Short)
        Me.eslPaperRatio.minimum = CType(0, Short)
        Me.eslPaperRatio.Name = "eslPaperRatio"
        Me.eslPaperRatio.pText = "Original                                           Papier"
        Me.eslPaperRatio.ResetByClick = True
        Me.eslPaperRatio.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslPaperRatio.Size = New System.Drawing.Size(251, 46)
        Me.eslPaperRatio.smallChange = 1
        Me.eslPaperRatio.TabIndex = 7
        Me.eslPaperRatio.tickFrequency = 5
        Me.eslPaperRatio.tickStyle = Byte.Parse("1")
        Me.eslPaperRatio.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'rdInkFull
        '
        Me.rdInkFull.AutoSize = True
        Me.rdInkFull.Location = New System.Drawing.Point(129, 6)
        Me.rdInkFull.Name = "rdInkFull"
        Me.rdInkFull.Size = New System.Drawing.Size(115, 17)
        Me.rdInkFull.TabIndex = 21
        Me.rdInkFull.Text = "Réglages complets"
        Me.rdInkFull.UseVisualStyleBackColor = True
        '
        'rdInkSimple
        '
        Me.rdInkSimple.AutoSize = True
        Me.rdInkSimple.Checked = True
        Me.rdInkSimple.Location = New System.Drawing.Point(6, 6)
        Me.rdInkSimple.Name = "rdInkSimple"
        Me.rdInkSimple.Size = New System.Drawing.Size(107, 17)
        Me.rdInkSimple.TabIndex = 20
        Me.rdInkSimple.TabStop = True
        Me.rdInkSimple.Text = "Réglages simples"
        Me.rdInkSimple.UseVisualStyleBackColor = True
        '
        'btnInkUnify
        '
        Me.btnInkUnify.Location = New System.Drawing.Point(9, 123)
        Me.btnInkUnify.Name = "btnInkUnify"
        Me.btnInkUnify.Size = New System.Drawing.Size(75, 23)
        Me.btnInkUnify.TabIndex = 17
        Me.btnInkUnify.Text = "Uni"
        Me.btnInkUnify.UseVisualStyleBackColor = True
        '
        'btnInkShade
        '
        Me.btnInkShade.Location = New System.Drawing.Point(101, 123)
        Me.btnInkShade.Name = "btnInkShade"
        Me.btnInkShade.Size = New System.Drawing.Size(75, 23)
        Me.btnInkShade.TabIndex = 16
        Me.btnInkShade.Text = "Dégradé"
        Me.btnInkShade.UseVisualStyleBackColor = True
        '
        'btnInkPlainColorModify
        '
        Me.btnInkPlainColorModify.Location = New System.Drawing.Point(182, 95)
        Me.btnInkPlainColorModify.Name = "btnInkPlainColorModify"
        Me.btnInkPlainColorModify.Size = New System.Drawing.Size(75, 23)
        Me.btnInkPlainColorModify.TabIndex = 15
        Me.btnInkPlainColorModify.Text = "Modifier"
        Me.btnInkPlainColorModify.UseVisualStyleBackColor = True
        '
        'btnInkBorderColorModify
        '
        Me.btnInkBorderColorModify.Location = New System.Drawing.Point(181, 69)
        Me.btnInkBorderColorModify.Name = "btnInkBorderColorModify"
        Me.btnInkBorderColorModify.Size = New System.Drawing.Size(75, 23)
        Me.btnInkBorderColorModify.TabIndex = 14
        Me.btnInkBorderColorModify.Text = "Modifier"
        Me.btnInkBorderColorModify.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 100)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Pleine encre"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Bord encre"
        '
        'lblInkPlain
        '
        Me.lblInkPlain.BackColor = System.Drawing.Color.DarkRed
        Me.lblInkPlain.Location = New System.Drawing.Point(99, 93)
        Me.lblInkPlain.Name = "lblInkPlain"
        Me.lblInkPlain.Size = New System.Drawing.Size(78, 27)
        Me.lblInkPlain.TabIndex = 11
        '
        'lblInkBorder
        '
        Me.lblInkBorder.BackColor = System.Drawing.Color.Red
        Me.lblInkBorder.Location = New System.Drawing.Point(99, 67)
        Me.lblInkBorder.Name = "lblInkBorder"
        Me.lblInkBorder.Size = New System.Drawing.Size(78, 27)
        Me.lblInkBorder.TabIndex = 10
        '
        'btnPaperColor
        '
        Me.btnPaperColor.Location = New System.Drawing.Point(182, 217)
        Me.btnPaperColor.Name = "btnPaperColor"
        Me.btnPaperColor.Size = New System.Drawing.Size(75, 23)
        Me.btnPaperColor.TabIndex = 5
        Me.btnPaperColor.Text = "Modifier"
        Me.btnPaperColor.UseVisualStyleBackColor = True
        '
        'lblPaperColor
        '
        Me.lblPaperColor.BackColor = System.Drawing.Color.White
        Me.lblPaperColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPaperColor.Location = New System.Drawing.Point(98, 224)
        Me.lblPaperColor.Name = "lblPaperColor"
        Me.lblPaperColor.Size = New System.Drawing.Size(78, 27)
        Me.lblPaperColor.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 231)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Couleur du papier"
        '
        'btnInkEdgeColorModify
        '
        Me.btnInkEdgeColorModify.Location = New System.Drawing.Point(181, 43)
        Me.btnInkEdgeColorModify.Name = "btnInkEdgeColorModify"
        Me.btnInkEdgeColorModify.Size = New System.Drawing.Size(75, 23)
        Me.btnInkEdgeColorModify.TabIndex = 2
        Me.btnInkEdgeColorModify.Text = "Modifier"
        Me.btnInkEdgeColorModify.UseVisualStyleBackColor = True
        '
        'lblInkEdge
        '
        Me.lblInkEdge.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblInkEdge.Location = New System.Drawing.Point(99, 44)
        Me.lblInkEdge.Name = "lblInkEdge"
        Me.lblInkEdge.Size = New System.Drawing.Size(78, 23)
        Me.lblInkEdge.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Limite encre"
        '
        'btnInkSettings
        '
        Me.btnInkSettings.Location = New System.Drawing.Point(6, 327)
        Me.btnInkSettings.Name = "btnInkSettings"
        Me.btnInkSettings.Size = New System.Drawing.Size(254, 23)
        Me.btnInkSettings.TabIndex = 9
        Me.btnInkSettings.Text = "Paramètres de détection de l'encre"
        Me.btnInkSettings.UseVisualStyleBackColor = True
        '
        'btnInkPeek
        '
        Me.btnInkPeek.Location = New System.Drawing.Point(181, 246)
        Me.btnInkPeek.Name = "btnInkPeek"
        Me.btnInkPeek.Size = New System.Drawing.Size(75, 23)
        Me.btnInkPeek.TabIndex = 19
        Me.btnInkPeek.Text = "Prélever"
        Me.btnInkPeek.UseVisualStyleBackColor = True
        '
        'extSlInkPath
        '
        Me.extSlInkPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlInkPath.decimalPoint = Byte.Parse("0")
        Me.extSlInkPath.displayMode = Byte.Parse("2")
        Me.extSlInkPath.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlInkPath.Location = New System.Drawing.Point(6, 356)
        Me.extSlInkPath.maximum = CType(100, Short)
        Me.extSlInkPath.minimum = CType(0, Short)
        Me.extSlInkPath.Name = "extSlInkPath"
        Me.extSlInkPath.pText = "Original                                           encre"
        Me.extSlInkPath.ResetByClick = True
        Me.extSlInkPath.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlInkPath.Size = New System.Drawing.Size(251, 46)
        Me.extSlInkPath.smallChange = 1
        Me.extSlInkPath.TabIndex = 18
        Me.extSlInkPath.tickFrequency = 5
        Me.extSlInkPath.tickStyle = Byte.Parse("1")
        Me.extSlInkPath.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'extSlPaperMix
        '
        Me.extSlPaperMix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlPaperMix.decimalPoint = Byte.Parse("0")
        Me.extSlPaperMix.displayMode = Byte.Parse("2")
        Me.extSlPaperMix.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlPaperMix.Location = New System.Drawing.Point(6, 275)
        Me.extSlPaperMix.maximum = CType(100, Short)
        Me.extSlPaperMix.minimum = CType(0, Short)
        Me.extSlPaperMix.Name = "extSlPaperMix"
        Me.extSlPaperMix.pText = "Original                                         papier"
        Me.extSlPaperMix.ResetByClick = True
        Me.extSlPaperMix.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlPaperMix.Size = New System.Drawing.Size(251, 46)
        Me.extSlPaperMix.smallChange = 1
        Me.extSlPaperMix.TabIndex = 7
        Me.extSlPaperMix.tickFrequency = 5
        Me.extSlPaperMix.tickStyle = Byte.Parse("1")
        Me.extSlPaperMix.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'extSlInkMix
        '
        Me.extSlInkMix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlInkMix.decimalPoint = Byte.Parse("0")
        Me.extSlInkMix.displayMode = Byte.Parse("2")
        Me.extSlInkMix.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlInkMix.Location = New System.Drawing.Point(6, 165)
        Me.extSlInkMix.maximum = CType(100, Short)
        Me.extSlInkMix.minimum = CType(0, Short)
        Me.extSlInkMix.Name = "extSlInkMix"
        Me.extSlInkMix.pText = "Original                                           encre"
        Me.extSlInkMix.ResetByClick = True
        Me.extSlInkMix.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlInkMix.Size = New System.Drawing.Size(251, 46)
        Me.extSlInkMix.smallChange = 1
        Me.extSlInkMix.TabIndex = 6
        Me.extSlInkMix.tickFrequency = 5
        Me.extSlInkMix.tickStyle = Byte.Parse("1")
        Me.extSlInkMix.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tabContrastByZones
        '
        Me.tabContrastByZones.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabContrastByZones.Controls.Add(Me.extSlAutoLum)
        Me.tabContrastByZones.Controls.Add(Me.extSlAutoCtr)
        Me.tabContrastByZones.Controls.Add(Me.chkAutoCtrByZone)
        Me.tabContrastByZones.Controls.Add(Me.chkAutoLumByZone)
        Me.tabContrastByZones.Controls.Add(Me.chkContrastByZones)
        Me.tabContrastByZones.Controls.Add(Me.UsrContrastZones1)
        Me.tabContrastByZones.Location = New System.Drawing.Point(4, 22)
        Me.tabContrastByZones.Name = "tabContrastByZones"
        Me.tabContrastByZones.Padding = New System.Windows.Forms.Padding(3)
        Me.tabContrastByZones.Size = New System.Drawing.Size(545, 327)
        Me.tabContrastByZones.TabIndex = 5
        Me.tabContrastByZones.Text = "Zones"
        '
        'extSlAutoLum
        '
        Me.extSlAutoLum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlAutoLum.decimalPoint = Byte.Parse("0")
        Me.extSlAutoLum.displayMode = Byte.Parse("1")
        Me.extSlAutoLum.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlAutoLum.Location = New System.Drawing.Point(29, 52)
        Me.extSlAutoLum.maximum = CType(100, Short)
        Me.extSlAutoLum.minimum = CType(0, Short)
        Me.extSlAutoLum.Name = "extSlAutoLum"
        Me.extSlAutoLum.pText = "Correction"
        Me.extSlAutoLum.ResetByClick = True
        Me.extSlAutoLum.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlAutoLum.Size = New System.Drawing.Size(228, 47)
        Me.extSlAutoLum.smallChange = 1
        Me.extSlAutoLum.TabIndex = 5
        Me.extSlAutoLum.tickFrequency = CType(5, Byte)
        Me.extSlAutoLum.tickStyle = Byte.Parse("2")
        Me.extSlAutoLum.value = New Decimal(New Integer() {45, 0, 0, 0})
        '
        'extSlAutoCtr
        '
        Me.extSlAutoCtr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlAutoCtr.decimalPoint = Byte.Parse("0")
        Me.extSlAutoCtr.displayMode = Byte.Parse("1")
        Me.extSlAutoCtr.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlAutoCtr.Location = New System.Drawing.Point(29, 128)
        Me.extSlAutoCtr.maximum = CType(10, Short)
        Me.extSlAutoCtr.minimum = CType(1, Short)
        Me.extSlAutoCtr.Name = "extSlAutoCtr"
        Me.extSlAutoCtr.pText = "Correction"
        Me.extSlAutoCtr.ResetByClick = True
        Me.extSlAutoCtr.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlAutoCtr.Size = New System.Drawing.Size(228, 47)
        Me.extSlAutoCtr.smallChange = 1
        Me.extSlAutoCtr.TabIndex = 4
        Me.extSlAutoCtr.tickFrequency = CType(1, Byte)
        Me.extSlAutoCtr.tickStyle = Byte.Parse("2")
        Me.extSlAutoCtr.value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlAutoCtr.Visible = False
        '
        'chkAutoCtrByZone
        '
        Me.chkAutoCtrByZone.AutoSize = True
        Me.chkAutoCtrByZone.Location = New System.Drawing.Point(29, 105)
        Me.chkAutoCtrByZone.Name = "chkAutoCtrByZone"
        Me.chkAutoCtrByZone.Size = New System.Drawing.Size(176, 17)
        Me.chkAutoCtrByZone.TabIndex = 3
        Me.chkAutoCtrByZone.Text = "Contraste automatique par zone"
        Me.chkAutoCtrByZone.UseVisualStyleBackColor = True
        '
        'chkAutoLumByZone
        '
        Me.chkAutoLumByZone.AutoSize = True
        Me.chkAutoLumByZone.Checked = True
        Me.chkAutoLumByZone.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoLumByZone.Location = New System.Drawing.Point(29, 29)
        Me.chkAutoLumByZone.Name = "chkAutoLumByZone"
        Me.chkAutoLumByZone.Size = New System.Drawing.Size(181, 17)
        Me.chkAutoLumByZone.TabIndex = 2
        Me.chkAutoLumByZone.Text = "Luminosité automatique par zone"
        Me.chkAutoLumByZone.UseVisualStyleBackColor = True
        '
        'chkContrastByZones
        '
        Me.chkContrastByZones.AutoSize = True
        Me.chkContrastByZones.Location = New System.Drawing.Point(3, 6)
        Me.chkContrastByZones.Name = "chkContrastByZones"
        Me.chkContrastByZones.Size = New System.Drawing.Size(184, 17)
        Me.chkContrastByZones.TabIndex = 1
        Me.chkContrastByZones.Text = "Exposition automatique par zones"
        Me.chkContrastByZones.UseVisualStyleBackColor = True
        '
        'UsrContrastZones1
        '
        Me.UsrContrastZones1.controlSize = 256
        Me.UsrContrastZones1.Location = New System.Drawing.Point(276, 6)
        Me.UsrContrastZones1.Name = "UsrContrastZones1"
        Me.UsrContrastZones1.Size = New System.Drawing.Size(256, 256)
        Me.UsrContrastZones1.TabIndex = 0
        '
        'tabGeometry
        '
        Me.tabGeometry.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabGeometry.Controls.Add(Me.ubbRotateLeft)
        Me.tabGeometry.Controls.Add(Me.ubbRotate180)
        Me.tabGeometry.Controls.Add(Me.ubbRotateRight)
        Me.tabGeometry.Controls.Add(Me.ubbSymetryV)
        Me.tabGeometry.Controls.Add(Me.ubbSymetryH)
        Me.tabGeometry.Controls.Add(Me.eslFineRotation)
        Me.tabGeometry.Controls.Add(Me.eslRotation)
        Me.tabGeometry.Location = New System.Drawing.Point(4, 22)
        Me.tabGeometry.Name = "tabGeometry"
        Me.tabGeometry.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeometry.Size = New System.Drawing.Size(545, 327)
        Me.tabGeometry.TabIndex = 6
        Me.tabGeometry.Text = "Géométrie"
        '
        'ubbRotateLeft
        '
        Me.ubbRotateLeft.Location = New System.Drawing.Point(167, 6)
        Me.ubbRotateLeft.Name = "ubbRotateLeft"
        Me.ubbRotateLeft.selectColor = System.Drawing.SystemColors.HotTrack
        Me.ubbRotateLeft.Size = New System.Drawing.Size(65, 63)
        Me.ubbRotateLeft.TabIndex = 38
        Me.ubbRotateLeft.toolTip = "Rotation de 90° à gauche"
        Me.ubbRotateLeft.usrAutoToggle = True
        Me.ubbRotateLeft.usrColor = System.Drawing.SystemColors.ButtonFace
        Me.ubbRotateLeft.usrFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubbRotateLeft.usrForeColor = System.Drawing.SystemColors.ControlText
        Me.ubbRotateLeft.usrFrameMargin = 6
        Me.ubbRotateLeft.usrImage = CType(resources.GetObject("ubbRotateLeft.usrImage"), System.Drawing.Image)
        Me.ubbRotateLeft.usrSelect = False
        Me.ubbRotateLeft.usrText = ""
        '
        'ubbRotate180
        '
        Me.ubbRotate180.Location = New System.Drawing.Point(96, 6)
        Me.ubbRotate180.Name = "ubbRotate180"
        Me.ubbRotate180.selectColor = System.Drawing.SystemColors.HotTrack
        Me.ubbRotate180.Size = New System.Drawing.Size(65, 63)
        Me.ubbRotate180.TabIndex = 37
        Me.ubbRotate180.toolTip = "Rotation de 180°"
        Me.ubbRotate180.usrAutoToggle = True
        Me.ubbRotate180.usrColor = System.Drawing.SystemColors.ButtonFace
        Me.ubbRotate180.usrFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubbRotate180.usrForeColor = System.Drawing.SystemColors.ControlText
        Me.ubbRotate180.usrFrameMargin = 6
        Me.ubbRotate180.usrImage = CType(resources.GetObject("ubbRotate180.usrImage"), System.Drawing.Image)
        Me.ubbRotate180.usrSelect = False
        Me.ubbRotate180.usrText = ""
        '
        'ubbRotateRight
        '
        Me.ubbRotateRight.Location = New System.Drawing.Point(25, 6)
        Me.ubbRotateRight.Name = "ubbRotateRight"
        Me.ubbRotateRight.selectColor = System.Drawing.SystemColors.HotTrack
        Me.ubbRotateRight.Size = New System.Drawing.Size(65, 63)
        Me.ubbRotateRight.TabIndex = 36
        Me.ubbRotateRight.toolTip = "Rotation de 90° à droite"
        Me.ubbRotateRight.usrAutoToggle = True
        Me.ubbRotateRight.usrColor = System.Drawing.SystemColors.ButtonFace
        Me.ubbRotateRight.usrFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubbRotateRight.usrForeColor = System.Drawing.SystemColors.ControlText
        Me.ubbRotateRight.usrFrameMargin = 6
        Me.ubbRotateRight.usrImage = CType(resources.GetObject("ubbRotateRight.usrImage"), System.Drawing.Image)
        Me.ubbRotateRight.usrSelect = False
        Me.ubbRotateRight.usrText = ""
        '
        'ubbSymetryV
        '
        Me.ubbSymetryV.Location = New System.Drawing.Point(77, 189)
        Me.ubbSymetryV.Name = "ubbSymetryV"
        Me.ubbSymetryV.selectColor = System.Drawing.SystemColors.HotTrack
        Me.ubbSymetryV.Size = New System.Drawing.Size(65, 63)
        Me.ubbSymetryV.TabIndex = 35
        Me.ubbSymetryV.toolTip = "Symétrie verticale"
        Me.ubbSymetryV.usrAutoToggle = True
        Me.ubbSymetryV.usrColor = System.Drawing.SystemColors.ButtonFace
        Me.ubbSymetryV.usrFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubbSymetryV.usrForeColor = System.Drawing.SystemColors.ControlText
        Me.ubbSymetryV.usrFrameMargin = 6
        Me.ubbSymetryV.usrImage = CType(resources.GetObject("ubbSymetryV.usrImage"), System.Drawing.Image)
        Me.ubbSymetryV.usrSelect = False
        Me.ubbSymetryV.usrText = ""
        '
        'ubbSymetryH
        '
        Me.ubbSymetryH.Location = New System.Drawing.Point(6, 189)
        Me.ubbSymetryH.Name = "ubbSymetryH"
        Me.ubbSymetryH.selectColor = System.Drawing.SystemColors.HotTrack
        Me.ubbSymetryH.Size = New System.Drawing.Size(65, 63)
        Me.ubbSymetryH.TabIndex = 34
        Me.ubbSymetryH.toolTip = "Symétrie horizontale"
        Me.ubbSymetryH.usrAutoToggle = True
        Me.ubbSymetryH.usrColor = System.Drawing.SystemColors.ButtonFace
        Me.ubbSymetryH.usrFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubbSymetryH.usrForeColor = System.Drawing.SystemColors.ControlText
        Me.ubbSymetryH.usrFrameMargin = 6
        Me.ubbSymetryH.usrImage = CType(resources.GetObject("ubbSymetryH.usrImage"), System.Drawing.Image)
        Me.ubbSymetryH.usrSelect = False
        Me.ubbSymetryH.usrText = ""
        '
        'eslFineRotation
        '
        Me.eslFineRotation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslFineRotation.decimalPoint = Byte.Parse("1")
        Me.eslFineRotation.displayMode = Byte.Parse("1")
        Me.eslFineRotation.increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.eslFineRotation.Location = New System.Drawing.Point(6, 123)
        Me.eslFineRotation.maximum = CType(5, Short)
        Me.eslFineRotation.minimum = CType(-5, Short)
        Me.eslFineRotation.Name = "eslFineRotation"
        Me.eslFineRotation.pText = "Rotation - Réglage fin"
        Me.eslFineRotation.ResetByClick = True
        Me.eslFineRotation.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslFineRotation.Size = New System.Drawing.Size(251, 42)
        Me.eslFineRotation.smallChange = 5
        Me.eslFineRotation.TabIndex = 33
        Me.eslFineRotation.tickFrequency = 10
        Me.eslFineRotation.tickStyle = Byte.Parse("1")
        Me.eslFineRotation.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'eslRotation
        '
        Me.eslRotation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslRotation.decimalPoint = Byte.Parse("0")
        Me.eslRotation.displayMode = Byte.Parse("1")
        Me.eslRotation.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslRotation.Location = New System.Drawing.Point(6, 75)
        Me.eslRotation.maximum = CType(180, Short)
        Me.eslRotation.minimum = CType(-180, Short)
        Me.eslRotation.Name = "eslRotation"
        Me.eslRotation.pText = "Rotation"
        Me.eslRotation.ResetByClick = True
        Me.eslRotation.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslRotation.Size = New System.Drawing.Size(251, 42)
        Me.eslRotation.smallChange = 5
        Me.eslRotation.TabIndex = 32
        Me.eslRotation.tickFrequency = 10
        Me.eslRotation.tickStyle = Byte.Parse("1")
        Me.eslRotation.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'pnlSettingsList
        '
        Me.pnlSettingsList.Controls.Add(Me.lvSettingsList)
        Me.pnlSettingsList.Location = New System.Drawing.Point(571, 55)
        Me.pnlSettingsList.Name = "pnlSettingsList"
        Me.pnlSettingsList.Size = New System.Drawing.Size(580, 517)
        Me.pnlSettingsList.TabIndex = 4
        Me.pnlSettingsList.Visible = False
        '
        'lvSettingsList
        '
        Me.lvSettingsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvSettingsList.FullRowSelect = True
        Me.lvSettingsList.GridLines = True
        Me.lvSettingsList.HideSelection = False
        Me.lvSettingsList.Location = New System.Drawing.Point(3, 7)
        Me.lvSettingsList.MultiSelect = False
        Me.lvSettingsList.Name = "lvSettingsList"
        Me.lvSettingsList.Size = New System.Drawing.Size(574, 511)
        Me.lvSettingsList.TabIndex = 4
        Me.lvSettingsList.UseCompatibleStateImageBehavior = False
        Me.lvSettingsList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Titre"
        Me.ColumnHeader1.Width = 169
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 284
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Date"
        Me.ColumnHeader3.Width = 115
        '
        'grpOutputOptions
        '
        Me.grpOutputOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpOutputOptions.Controls.Add(Me.lblDirectoryStatus)
        Me.grpOutputOptions.Controls.Add(Me.btnChoosePath)
        Me.grpOutputOptions.Controls.Add(Me.txtPathOutput)
        Me.grpOutputOptions.Controls.Add(Me.rdOriginalImagesMoved)
        Me.grpOutputOptions.Controls.Add(Me.rdProcessedImagesMoved)
        Me.grpOutputOptions.Location = New System.Drawing.Point(12, 579)
        Me.grpOutputOptions.Name = "grpOutputOptions"
        Me.grpOutputOptions.Size = New System.Drawing.Size(916, 63)
        Me.grpOutputOptions.TabIndex = 10
        Me.grpOutputOptions.TabStop = False
        Me.grpOutputOptions.Text = "Options de sortie"
        Me.grpOutputOptions.Visible = False
        '
        'lblDirectoryStatus
        '
        Me.lblDirectoryStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDirectoryStatus.AutoSize = True
        Me.lblDirectoryStatus.Location = New System.Drawing.Point(373, 42)
        Me.lblDirectoryStatus.Name = "lblDirectoryStatus"
        Me.lblDirectoryStatus.Size = New System.Drawing.Size(95, 13)
        Me.lblDirectoryStatus.TabIndex = 8
        Me.lblDirectoryStatus.Text = "Répertoire invalide"
        '
        'btnChoosePath
        '
        Me.btnChoosePath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChoosePath.Image = My.Resources.Resources.grp_fileseek
        Me.btnChoosePath.Location = New System.Drawing.Point(826, 8)
        Me.btnChoosePath.Name = "btnChoosePath"
        Me.btnChoosePath.Size = New System.Drawing.Size(55, 55)
        Me.btnChoosePath.TabIndex = 7
        Me.btnChoosePath.UseVisualStyleBackColor = True
        '
        'txtPathOutput
        '
        Me.txtPathOutput.Location = New System.Drawing.Point(205, 14)
        Me.txtPathOutput.Name = "txtPathOutput"
        Me.txtPathOutput.Size = New System.Drawing.Size(603, 20)
        Me.txtPathOutput.TabIndex = 2
        '
        'rdOriginalImagesMoved
        '
        Me.rdOriginalImagesMoved.AutoSize = True
        Me.rdOriginalImagesMoved.Location = New System.Drawing.Point(6, 40)
        Me.rdOriginalImagesMoved.Name = "rdOriginalImagesMoved"
        Me.rdOriginalImagesMoved.Size = New System.Drawing.Size(198, 17)
        Me.rdOriginalImagesMoved.TabIndex = 1
        Me.rdOriginalImagesMoved.TabStop = True
        Me.rdOriginalImagesMoved.Text = "Déplacer les images originelles dans:"
        Me.rdOriginalImagesMoved.UseVisualStyleBackColor = True
        '
        'rdProcessedImagesMoved
        '
        Me.rdProcessedImagesMoved.AutoSize = True
        Me.rdProcessedImagesMoved.Checked = True
        Me.rdProcessedImagesMoved.Location = New System.Drawing.Point(6, 17)
        Me.rdProcessedImagesMoved.Name = "rdProcessedImagesMoved"
        Me.rdProcessedImagesMoved.Size = New System.Drawing.Size(193, 17)
        Me.rdProcessedImagesMoved.TabIndex = 0
        Me.rdProcessedImagesMoved.TabStop = True
        Me.rdProcessedImagesMoved.Text = "Enregistrer les images traitées dans:"
        Me.rdProcessedImagesMoved.UseVisualStyleBackColor = True
        '
        'tStripMain
        '
        Me.tStripMain.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnProcess, Me.btnOk, Me.btnLoad, Me.btnRename, Me.btnSuppress, Me.ToolStripSeparator1, Me.btnCancel})
        Me.tStripMain.Location = New System.Drawing.Point(0, 0)
        Me.tStripMain.Name = "tStripMain"
        Me.tStripMain.Size = New System.Drawing.Size(940, 55)
        Me.tStripMain.TabIndex = 12
        Me.tStripMain.Text = "ToolStrip1"
        '
        'btnProcess
        '
        Me.btnProcess.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProcess.Image = My.Resources.Resources.grp_batchStart
        Me.btnProcess.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(52, 52)
        Me.btnProcess.Text = "Démarrer"
        '
        'btnOk
        '
        Me.btnOk.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOk.Image = My.Resources.Resources.grp_disk_blue
        Me.btnOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(52, 52)
        Me.btnOk.Text = "ToolStripButton2"
        '
        'btnLoad
        '
        Me.btnLoad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLoad.Image = My.Resources.Resources.grp_folder_out
        Me.btnLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(52, 52)
        Me.btnLoad.Text = "ToolStripButton3"
        '
        'btnRename
        '
        Me.btnRename.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRename.Image = My.Resources.Resources.grp_settingRename
        Me.btnRename.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Size = New System.Drawing.Size(52, 52)
        Me.btnRename.Text = "ToolStripButton4"
        '
        'btnSuppress
        '
        Me.btnSuppress.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSuppress.Image = My.Resources.Resources.grp_settingDelete
        Me.btnSuppress.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSuppress.Name = "btnSuppress"
        Me.btnSuppress.Size = New System.Drawing.Size(52, 52)
        Me.btnSuppress.Text = "ToolStripButton5"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 55)
        '
        'btnCancel
        '
        Me.btnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCancel.Image = My.Resources.Resources.grp_lightbulb
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 52)
        Me.btnCancel.Text = "ToolStripButton6"
        '
        'frmSettingsManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(940, 682)
        Me.Controls.Add(Me.tStripMain)
        Me.Controls.Add(Me.grpOutputOptions)
        Me.Controls.Add(Me.pnlSettingsList)
        Me.Controls.Add(Me.grpDescription)
        Me.Controls.Add(Me.tabSettingsReview)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(591, 250)
        Me.Name = "frmSettingsManager"
        Me.Text = "Réglages"
        Me.grpDescription.ResumeLayout(False)
        Me.grpDescription.PerformLayout()
        Me.tabSettingsReview.ResumeLayout(False)
        Me.tabEssential.ResumeLayout(False)
        Me.tabEssential.PerformLayout()
        CType(Me.trbLumOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbCombinedContrast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPageContrast.ResumeLayout(False)
        Me.tabPageContrast.PerformLayout()
        Me.TabPageFilters.ResumeLayout(False)
        Me.TabPageFilters.PerformLayout()
        Me.pnRdSelectMode.ResumeLayout(False)
        Me.pnRdSelectMode.PerformLayout()
        CType(Me.pctPeriodicScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFilters.ResumeLayout(False)
        Me.tabFilters.PerformLayout()
        Me.pnlAdvancedFilter.ResumeLayout(False)
        Me.tabInk.ResumeLayout(False)
        Me.tabInk.PerformLayout()
        Me.pnlInkIsBusy.ResumeLayout(False)
        Me.pnlInkIsBusy.PerformLayout()
        Me.pnlInkFull.ResumeLayout(False)
        Me.tabContrastByZones.ResumeLayout(False)
        Me.tabContrastByZones.PerformLayout()
        Me.tabGeometry.ResumeLayout(False)
        Me.pnlSettingsList.ResumeLayout(False)
        Me.grpOutputOptions.ResumeLayout(False)
        Me.grpOutputOptions.PerformLayout()
        Me.tStripMain.ResumeLayout(False)
        Me.tStripMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
