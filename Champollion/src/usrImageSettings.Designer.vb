Partial Class usrImageSettings
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form. 
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrImageSettings))
        Me.tabTools = New System.Windows.Forms.TabControl()
        Me.tabEssential = New System.Windows.Forms.TabPage()
        Me.btnHelp20 = New System.Windows.Forms.Button()
        Me.lblDark = New System.Windows.Forms.Label()
        Me.lblLight = New System.Windows.Forms.Label()
        Me.lblLightNeutral = New System.Windows.Forms.Label()
        Me.trbLumOffset = New System.Windows.Forms.TrackBar()
        Me.btnSettingsDefault_Essential = New System.Windows.Forms.Button()
        Me.lblFilterSharpness = New System.Windows.Forms.Label()
        Me.lblGrain = New System.Windows.Forms.Label()
        Me.lblContrast = New System.Windows.Forms.Label()
        Me.lblTransparency = New System.Windows.Forms.Label()
        Me.lblFilterNeutral = New System.Windows.Forms.Label()
        Me.lblContrastNeutral = New System.Windows.Forms.Label()
        Me.trbFilter = New System.Windows.Forms.TrackBar()
        Me.trbCombinedContrast = New System.Windows.Forms.TrackBar()
        Me.lblAutoSet = New System.Windows.Forms.Label()
        Me.btnAutoExposure_Essential = New System.Windows.Forms.Button()
        Me.tabPageContrast = New System.Windows.Forms.TabPage()
        Me.btnHelp21 = New System.Windows.Forms.Button()
        Me.chkAdvancedContrast = New System.Windows.Forms.CheckBox()
        Me.cmbStepsShape = New System.Windows.Forms.ComboBox()
        Me.pnlContrast = New System.Windows.Forms.Panel()
        Me.cmbCtrSingleLaw = New System.Windows.Forms.ComboBox()
        Me.rdContrastBySteps = New System.Windows.Forms.RadioButton()
        Me.rdContrastSimple = New System.Windows.Forms.RadioButton()
        Me.ExtSlBandWidth = New Champollion.extSlider()
        Me.extSlContrastSimple = New Champollion.extSlider()
        Me.tabPageLight = New System.Windows.Forms.TabPage()
        Me.btnHelp22 = New System.Windows.Forms.Button()
        Me.pnRdSelectMode = New System.Windows.Forms.Panel()
        Me.rdShadeEnlightByGray = New System.Windows.Forms.RadioButton()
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
        Me.tabMeasure = New System.Windows.Forms.TabPage()
        Me.btnHelp23 = New System.Windows.Forms.Button()
        Me.lblPixelColor = New System.Windows.Forms.Label()
        Me.lblPixelLocation = New System.Windows.Forms.Label()
        Me.txtColor = New System.Windows.Forms.TextBox()
        Me.txtPostMeasure = New System.Windows.Forms.TextBox()
        Me.txtPreMeasure = New System.Windows.Forms.TextBox()
        Me.chkPostGray = New System.Windows.Forms.CheckBox()
        Me.chkPostLog = New System.Windows.Forms.CheckBox()
        Me.chkPostBlue = New System.Windows.Forms.CheckBox()
        Me.chkPostGreen = New System.Windows.Forms.CheckBox()
        Me.chkPostRed = New System.Windows.Forms.CheckBox()
        Me.chkPreGray = New System.Windows.Forms.CheckBox()
        Me.chkPreLog = New System.Windows.Forms.CheckBox()
        Me.chkPreBlue = New System.Windows.Forms.CheckBox()
        Me.chkPreGreen = New System.Windows.Forms.CheckBox()
        Me.chkPreRed = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlHistPost = New System.Windows.Forms.PictureBox()
        Me.pnlHistPre = New System.Windows.Forms.PictureBox()
        Me.tabFilters = New System.Windows.Forms.TabPage()
        Me.btnHelp24 = New System.Windows.Forms.Button()
        Me.pnlAdvancedFilter = New System.Windows.Forms.Panel()
        Me.extSlFilterPasses = New Champollion.extSlider()
        Me.eSlFilterSelectivity = New Champollion.extSlider()
        Me.eSlFilterRadius = New Champollion.extSlider()
        Me.chkFilterAdvanced = New System.Windows.Forms.CheckBox()
        Me.chkFilterApply = New System.Windows.Forms.CheckBox()
        Me.cmbFilterChoice = New System.Windows.Forms.ComboBox()
        Me.eslEffectRatio = New Champollion.extSlider()
        Me.tabInk = New System.Windows.Forms.TabPage()
        Me.btnHelp25 = New System.Windows.Forms.Button()
        Me.pnlInkIsBusy = New System.Windows.Forms.Panel()
        Me.lblInkDetectionInfo = New System.Windows.Forms.Label()
        Me.btnInkAdvancedSettings = New System.Windows.Forms.Button()
        Me.lstInkProgress = New System.Windows.Forms.ListBox()
        Me.btnShowInkProgress = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblInkLocationProgress = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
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
        Me.lblTitleInnerInk = New System.Windows.Forms.Label()
        Me.lblTitleBoundaryInk = New System.Windows.Forms.Label()
        Me.lblInkPlain = New System.Windows.Forms.Label()
        Me.lblInkBorder = New System.Windows.Forms.Label()
        Me.btnPaperColor = New System.Windows.Forms.Button()
        Me.lblPaperColor = New System.Windows.Forms.Label()
        Me.lblTitlePaperColor = New System.Windows.Forms.Label()
        Me.btnInkEdgeColorModify = New System.Windows.Forms.Button()
        Me.lblInkEdge = New System.Windows.Forms.Label()
        Me.lblTitleInkBoundary = New System.Windows.Forms.Label()
        Me.btnInkSettings = New System.Windows.Forms.Button()
        Me.btnInkPeek = New System.Windows.Forms.Button()
        Me.extSlInkPath = New Champollion.extSlider()
        Me.extSlPaperMix = New Champollion.extSlider()
        Me.extSlInkMix = New Champollion.extSlider()
        Me.tabContrastByZones = New System.Windows.Forms.TabPage()
        Me.btnHelp26 = New System.Windows.Forms.Button()
        Me.chkAutoCtrByZone = New System.Windows.Forms.CheckBox()
        Me.chkAutoLumByZone = New System.Windows.Forms.CheckBox()
        Me.chkContrastByZones = New System.Windows.Forms.CheckBox()
        Me.extSlAutoLum = New Champollion.extSlider()
        Me.extSlAutoCtr = New Champollion.extSlider()
        Me.UsrContrastZones1 = New Champollion.usrContrastZones()
        Me.tabGeometry = New System.Windows.Forms.TabPage()
        Me.btnHelp27 = New System.Windows.Forms.Button()
        Me.chkGridRows = New System.Windows.Forms.CheckBox()
        Me.btnGeometryUndo = New System.Windows.Forms.Button()
        Me.btnGeometryRedo = New System.Windows.Forms.Button()
        Me.chkGeometryDisplayMarkers = New System.Windows.Forms.CheckBox()
        Me.btnRotateLeft = New System.Windows.Forms.Button()
        Me.btnRotateRight = New System.Windows.Forms.Button()
        Me.chkGeometryPreview = New System.Windows.Forms.CheckBox()
        Me.lblDestinationSize = New System.Windows.Forms.Label()
        Me.lblSourceSize = New System.Windows.Forms.Label()
        Me.lblFinalSize = New System.Windows.Forms.Label()
        Me.lblOriginalSize = New System.Windows.Forms.Label()
        Me.btnSymetryH = New System.Windows.Forms.Button()
        Me.btnSymetryV = New System.Windows.Forms.Button()
        Me.btnGeometrySaveAs = New System.Windows.Forms.Button()
        Me.btnGeometrySave = New System.Windows.Forms.Button()
        Me.barGeometry = New System.Windows.Forms.ProgressBar()
        Me.chkKeepVertical = New System.Windows.Forms.CheckBox()
        Me.chkKeepHorizontal = New System.Windows.Forms.CheckBox()
        Me.btnGeometryCancel = New System.Windows.Forms.Button()
        Me.btnTrapeze = New System.Windows.Forms.Button()
        Me.eslGrid = New Champollion.extSlider()
        Me.eslFineRotation = New Champollion.extSlider()
        Me.eslRotation = New Champollion.extSlider()
        Me.mnuContrast = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCtrAddPoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCtrDelPoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCtrSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCtrSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCtrLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCtrLawManage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCtrReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgColorDialog = New System.Windows.Forms.ColorDialog()
        Me.mnuContrastLocal = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrTrackBar = New System.Windows.Forms.Timer(Me.components)
        Me.tabTools.SuspendLayout()
        Me.tabEssential.SuspendLayout()
        CType(Me.trbLumOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbCombinedContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPageContrast.SuspendLayout()
        Me.tabPageLight.SuspendLayout()
        Me.pnRdSelectMode.SuspendLayout()
        CType(Me.pctPeriodicScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMeasure.SuspendLayout()
        CType(Me.pnlHistPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlHistPre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFilters.SuspendLayout()
        Me.pnlAdvancedFilter.SuspendLayout()
        Me.tabInk.SuspendLayout()
        Me.pnlInkIsBusy.SuspendLayout()
        Me.pnlInkFull.SuspendLayout()
        Me.tabContrastByZones.SuspendLayout()
        Me.tabGeometry.SuspendLayout()
        Me.mnuContrast.SuspendLayout()
        Me.mnuContrastLocal.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabTools
        '
        Me.tabTools.Controls.Add(Me.tabEssential)
        Me.tabTools.Controls.Add(Me.tabPageContrast)
        Me.tabTools.Controls.Add(Me.tabPageLight)
        Me.tabTools.Controls.Add(Me.tabMeasure)
        Me.tabTools.Controls.Add(Me.tabFilters)
        Me.tabTools.Controls.Add(Me.tabInk)
        Me.tabTools.Controls.Add(Me.tabContrastByZones)
        Me.tabTools.Controls.Add(Me.tabGeometry)
        Me.tabTools.Location = New System.Drawing.Point(0, 0)
        Me.tabTools.Name = "tabTools"
        Me.tabTools.SelectedIndex = 0
        Me.tabTools.Size = New System.Drawing.Size(271, 547)
        Me.tabTools.TabIndex = 2
        '
        'tabEssential
        '
        Me.tabEssential.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabEssential.Controls.Add(Me.btnHelp20)
        Me.tabEssential.Controls.Add(Me.lblDark)
        Me.tabEssential.Controls.Add(Me.lblLight)
        Me.tabEssential.Controls.Add(Me.lblLightNeutral)
        Me.tabEssential.Controls.Add(Me.trbLumOffset)
        Me.tabEssential.Controls.Add(Me.btnSettingsDefault_Essential)
        Me.tabEssential.Controls.Add(Me.lblFilterSharpness)
        Me.tabEssential.Controls.Add(Me.lblGrain)
        Me.tabEssential.Controls.Add(Me.lblContrast)
        Me.tabEssential.Controls.Add(Me.lblTransparency)
        Me.tabEssential.Controls.Add(Me.lblFilterNeutral)
        Me.tabEssential.Controls.Add(Me.lblContrastNeutral)
        Me.tabEssential.Controls.Add(Me.trbFilter)
        Me.tabEssential.Controls.Add(Me.trbCombinedContrast)
        Me.tabEssential.Controls.Add(Me.lblAutoSet)
        Me.tabEssential.Controls.Add(Me.btnAutoExposure_Essential)
        Me.tabEssential.Location = New System.Drawing.Point(4, 22)
        Me.tabEssential.Name = "tabEssential"
        Me.tabEssential.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEssential.Size = New System.Drawing.Size(263, 521)
        Me.tabEssential.TabIndex = 7
        Me.tabEssential.Text = "Essentiel"
        '
        'btnHelp20
        '
        Me.btnHelp20.BackColor = System.Drawing.Color.White
        Me.btnHelp20.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp20.Location = New System.Drawing.Point(9, 289)
        Me.btnHelp20.Name = "btnHelp20"
        Me.btnHelp20.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp20.TabIndex = 28
        Me.btnHelp20.UseVisualStyleBackColor = False
        Me.btnHelp20.Visible = False
        '
        'lblDark
        '
        Me.lblDark.AutoSize = True
        Me.lblDark.Location = New System.Drawing.Point(6, 201)
        Me.lblDark.Name = "lblDark"
        Me.lblDark.Size = New System.Drawing.Size(39, 13)
        Me.lblDark.TabIndex = 25
        Me.lblDark.Text = "Sombre"
        '
        'lblLight
        '
        Me.lblLight.AutoSize = True
        Me.lblLight.Location = New System.Drawing.Point(230, 201)
        Me.lblLight.Name = "lblLight"
        Me.lblLight.Size = New System.Drawing.Size(25, 13)
        Me.lblLight.TabIndex = 26
        Me.lblLight.Text = "Clair"
        '
        'lblLightNeutral
        '
        Me.lblLightNeutral.AutoSize = True
        Me.lblLightNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLightNeutral.Location = New System.Drawing.Point(114, 201)
        Me.lblLightNeutral.Name = "lblLightNeutral"
        Me.lblLightNeutral.Size = New System.Drawing.Size(39, 13)
        Me.lblLightNeutral.TabIndex = 25
        Me.lblLightNeutral.Text = "neutre"
        '
        'trbLumOffset
        '
        Me.trbLumOffset.Location = New System.Drawing.Point(6, 166)
        Me.trbLumOffset.Maximum = 50
        Me.trbLumOffset.Minimum = -50
        Me.trbLumOffset.Name = "trbLumOffset"
        Me.trbLumOffset.Size = New System.Drawing.Size(251, 45)
        Me.trbLumOffset.TabIndex = 24
        Me.trbLumOffset.TickFrequency = 5
        Me.trbLumOffset.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'btnSettingsDefault_Essential
        '
        Me.btnSettingsDefault_Essential.BackColor = System.Drawing.Color.White
        Me.btnSettingsDefault_Essential.BackgroundImage = My.Resources.Resources.grp_lightbulb
        Me.btnSettingsDefault_Essential.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSettingsDefault_Essential.Location = New System.Drawing.Point(195, 6)
        Me.btnSettingsDefault_Essential.Name = "btnSettingsDefault_Essential"
        Me.btnSettingsDefault_Essential.Size = New System.Drawing.Size(62, 63)
        Me.btnSettingsDefault_Essential.TabIndex = 23
        Me.btnSettingsDefault_Essential.UseVisualStyleBackColor = False
        '
        'lblFilterSharpness
        '
        Me.lblFilterSharpness.AutoSize = True
        Me.lblFilterSharpness.Location = New System.Drawing.Point(215, 270)
        Me.lblFilterSharpness.Name = "lblFilterSharpness"
        Me.lblFilterSharpness.Size = New System.Drawing.Size(42, 13)
        Me.lblFilterSharpness.TabIndex = 22
        Me.lblFilterSharpness.Text = "Netteté"
        '
        'lblGrain
        '
        Me.lblGrain.AutoSize = True
        Me.lblGrain.Location = New System.Drawing.Point(6, 270)
        Me.lblGrain.Name = "lblGrain"
        Me.lblGrain.Size = New System.Drawing.Size(32, 13)
        Me.lblGrain.TabIndex = 21
        Me.lblGrain.Text = "Grain"
        '
        'lblContrast
        '
        Me.lblContrast.AutoSize = True
        Me.lblContrast.Location = New System.Drawing.Point(205, 133)
        Me.lblContrast.Name = "lblContrast"
        Me.lblContrast.Size = New System.Drawing.Size(52, 13)
        Me.lblContrast.TabIndex = 20
        Me.lblContrast.Text = "Contraste"
        '
        'lblTransparency
        '
        Me.lblTransparency.AutoSize = True
        Me.lblTransparency.Location = New System.Drawing.Point(6, 133)
        Me.lblTransparency.Name = "lblTransparency"
        Me.lblTransparency.Size = New System.Drawing.Size(78, 13)
        Me.lblTransparency.TabIndex = 19
        Me.lblTransparency.Text = "Transparences"
        '
        'lblFilterNeutral
        '
        Me.lblFilterNeutral.AutoSize = True
        Me.lblFilterNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterNeutral.Location = New System.Drawing.Point(114, 270)
        Me.lblFilterNeutral.Name = "lblFilterNeutral"
        Me.lblFilterNeutral.Size = New System.Drawing.Size(39, 13)
        Me.lblFilterNeutral.TabIndex = 18
        Me.lblFilterNeutral.Text = "neutre"
        '
        'lblContrastNeutral
        '
        Me.lblContrastNeutral.AutoSize = True
        Me.lblContrastNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContrastNeutral.Location = New System.Drawing.Point(114, 133)
        Me.lblContrastNeutral.Name = "lblContrastNeutral"
        Me.lblContrastNeutral.Size = New System.Drawing.Size(39, 13)
        Me.lblContrastNeutral.TabIndex = 17
        Me.lblContrastNeutral.Text = "neutre"
        '
        'trbFilter
        '
        Me.trbFilter.Location = New System.Drawing.Point(6, 238)
        Me.trbFilter.Maximum = 50
        Me.trbFilter.Minimum = -50
        Me.trbFilter.Name = "trbFilter"
        Me.trbFilter.Size = New System.Drawing.Size(251, 45)
        Me.trbFilter.TabIndex = 16
        Me.trbFilter.TickFrequency = 5
        Me.trbFilter.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'trbCombinedContrast
        '
        Me.trbCombinedContrast.Location = New System.Drawing.Point(6, 101)
        Me.trbCombinedContrast.Maximum = 100
        Me.trbCombinedContrast.Minimum = -100
        Me.trbCombinedContrast.Name = "trbCombinedContrast"
        Me.trbCombinedContrast.Size = New System.Drawing.Size(251, 45)
        Me.trbCombinedContrast.TabIndex = 15
        Me.trbCombinedContrast.TickFrequency = 5
        Me.trbCombinedContrast.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'lblAutoSet
        '
        Me.lblAutoSet.AutoSize = True
        Me.lblAutoSet.Location = New System.Drawing.Point(6, 31)
        Me.lblAutoSet.Name = "lblAutoSet"
        Me.lblAutoSet.Size = New System.Drawing.Size(108, 13)
        Me.lblAutoSet.TabIndex = 13
        Me.lblAutoSet.Text = "Réglage automatique"
        '
        'btnAutoExposure_Essential
        '
        Me.btnAutoExposure_Essential.BackColor = System.Drawing.Color.White
        Me.btnAutoExposure_Essential.BackgroundImage = My.Resources.Resources.grp_lightbulb_on
        Me.btnAutoExposure_Essential.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAutoExposure_Essential.Location = New System.Drawing.Point(127, 6)
        Me.btnAutoExposure_Essential.Name = "btnAutoExposure_Essential"
        Me.btnAutoExposure_Essential.Size = New System.Drawing.Size(62, 63)
        Me.btnAutoExposure_Essential.TabIndex = 12
        Me.btnAutoExposure_Essential.UseVisualStyleBackColor = False
        '
        'tabPageContrast
        '
        Me.tabPageContrast.BackColor = System.Drawing.SystemColors.Control
        Me.tabPageContrast.Controls.Add(Me.btnHelp21)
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
        Me.tabPageContrast.Size = New System.Drawing.Size(263, 521)
        Me.tabPageContrast.TabIndex = 0
        Me.tabPageContrast.Text = "Contraste"
        '
        'btnHelp21
        '
        Me.btnHelp21.BackColor = System.Drawing.Color.White
        Me.btnHelp21.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp21.Location = New System.Drawing.Point(7, 455)
        Me.btnHelp21.Name = "btnHelp21"
        Me.btnHelp21.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp21.TabIndex = 28
        Me.btnHelp21.UseVisualStyleBackColor = False
        Me.btnHelp21.Visible = False
        '
        'chkAdvancedContrast
        '
        Me.chkAdvancedContrast.AutoSize = True
        Me.chkAdvancedContrast.Location = New System.Drawing.Point(109, 7)
        Me.chkAdvancedContrast.Name = "chkAdvancedContrast"
        Me.chkAdvancedContrast.Size = New System.Drawing.Size(115, 17)
        Me.chkAdvancedContrast.TabIndex = 7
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
        Me.cmbStepsShape.Visible = False
        '
        'pnlContrast
        '
        Me.pnlContrast.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlContrast.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlContrast.Location = New System.Drawing.Point(7, 200)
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
        Me.ExtSlBandWidth.decimalPoint = 0
        Me.ExtSlBandWidth.displayMode = 1
        Me.ExtSlBandWidth.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ExtSlBandWidth.Location = New System.Drawing.Point(6, 77)
        Me.ExtSlBandWidth.maximum = 100
        Me.ExtSlBandWidth.minimum = 0
        Me.ExtSlBandWidth.Name = "ExtSlBandWidth"
        Me.ExtSlBandWidth.pText = "Largeur de bande"
        Me.ExtSlBandWidth.ResetByClick = True
        Me.ExtSlBandWidth.ResetValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ExtSlBandWidth.Size = New System.Drawing.Size(251, 42)
        Me.ExtSlBandWidth.smallChange = 5
        Me.ExtSlBandWidth.TabIndex = 6
        Me.ExtSlBandWidth.tickFrequency = 10
        Me.ExtSlBandWidth.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.ExtSlBandWidth.value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ExtSlBandWidth.Visible = False
        '
        'extSlContrastSimple
        '
        Me.extSlContrastSimple.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlContrastSimple.decimalPoint = 0
        Me.extSlContrastSimple.displayMode = 1
        Me.extSlContrastSimple.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlContrastSimple.Location = New System.Drawing.Point(6, 28)
        Me.extSlContrastSimple.maximum = 100
        Me.extSlContrastSimple.minimum = -40
        Me.extSlContrastSimple.Name = "extSlContrastSimple"
        Me.extSlContrastSimple.pText = "Contraste"
        Me.extSlContrastSimple.ResetByClick = True
        Me.extSlContrastSimple.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlContrastSimple.Size = New System.Drawing.Size(252, 42)
        Me.extSlContrastSimple.smallChange = 5
        Me.extSlContrastSimple.TabIndex = 2
        Me.extSlContrastSimple.tickFrequency = 10
        Me.extSlContrastSimple.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlContrastSimple.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tabPageLight
        '
        Me.tabPageLight.BackColor = System.Drawing.SystemColors.Control
        Me.tabPageLight.Controls.Add(Me.btnHelp22)
        Me.tabPageLight.Controls.Add(Me.pnRdSelectMode)
        Me.tabPageLight.Controls.Add(Me.rdTransitionStrict)
        Me.tabPageLight.Controls.Add(Me.rdTransitionSmooth)
        Me.tabPageLight.Controls.Add(Me.btnShadeEnlightColorPeek)
        Me.tabPageLight.Controls.Add(Me.lblShadeEnlightEnlightColor)
        Me.tabPageLight.Controls.Add(Me.lblShadeEnlightSelectedColor)
        Me.tabPageLight.Controls.Add(Me.lblShadeEnlightEnlighColorShow)
        Me.tabPageLight.Controls.Add(Me.lblShadeEnlightSelectedColorShow)
        Me.tabPageLight.Controls.Add(Me.chkShadeEnlight)
        Me.tabPageLight.Controls.Add(Me.chkChromaScaleSymetrize)
        Me.tabPageLight.Controls.Add(Me.chkInvert)
        Me.tabPageLight.Controls.Add(Me.cmbShadesValue)
        Me.tabPageLight.Controls.Add(Me.chkGradesValues)
        Me.tabPageLight.Controls.Add(Me.btnAutoExposure)
        Me.tabPageLight.Controls.Add(Me.pctPeriodicScale)
        Me.tabPageLight.Controls.Add(Me.extSlShadeEnlightLuminosity)
        Me.tabPageLight.Controls.Add(Me.extSlShadeSelectivity)
        Me.tabPageLight.Controls.Add(Me.extSlScalePeriod)
        Me.tabPageLight.Controls.Add(Me.extSlSaturation)
        Me.tabPageLight.Controls.Add(Me.extSlLuminosity)
        Me.tabPageLight.Location = New System.Drawing.Point(4, 22)
        Me.tabPageLight.Name = "tabPageLight"
        Me.tabPageLight.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageLight.Size = New System.Drawing.Size(263, 521)
        Me.tabPageLight.TabIndex = 1
        Me.tabPageLight.Text = "Lumière et couleurs"
        '
        'btnHelp22
        '
        Me.btnHelp22.BackColor = System.Drawing.Color.White
        Me.btnHelp22.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp22.Location = New System.Drawing.Point(126, 101)
        Me.btnHelp22.Name = "btnHelp22"
        Me.btnHelp22.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp22.TabIndex = 28
        Me.btnHelp22.UseVisualStyleBackColor = False
        Me.btnHelp22.Visible = False
        '
        'pnRdSelectMode
        '
        Me.pnRdSelectMode.Controls.Add(Me.rdShadeEnlightByGray)
        Me.pnRdSelectMode.Controls.Add(Me.rdShadeEnlightByColor)
        Me.pnRdSelectMode.Location = New System.Drawing.Point(6, 302)
        Me.pnRdSelectMode.Name = "pnRdSelectMode"
        Me.pnRdSelectMode.Size = New System.Drawing.Size(169, 44)
        Me.pnRdSelectMode.TabIndex = 25
        '
        'rdShadeEnlightByGray
        '
        Me.rdShadeEnlightByGray.AutoSize = True
        Me.rdShadeEnlightByGray.Checked = True
        Me.rdShadeEnlightByGray.Location = New System.Drawing.Point(3, 3)
        Me.rdShadeEnlightByGray.Name = "rdShadeEnlightByGray"
        Me.rdShadeEnlightByGray.Size = New System.Drawing.Size(161, 17)
        Me.rdShadeEnlightByGray.TabIndex = 14
        Me.rdShadeEnlightByGray.TabStop = True
        Me.rdShadeEnlightByGray.Text = "Par rapport au niveau de gris"
        Me.rdShadeEnlightByGray.UseVisualStyleBackColor = True
        Me.rdShadeEnlightByGray.Visible = False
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
        Me.rdTransitionStrict.Location = New System.Drawing.Point(181, 325)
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
        Me.rdTransitionSmooth.Location = New System.Drawing.Point(181, 307)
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
        Me.btnShadeEnlightColorPeek.Location = New System.Drawing.Point(177, 393)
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
        Me.lblShadeEnlightEnlightColor.Location = New System.Drawing.Point(21, 430)
        Me.lblShadeEnlightEnlightColor.Name = "lblShadeEnlightEnlightColor"
        Me.lblShadeEnlightEnlightColor.Size = New System.Drawing.Size(109, 13)
        Me.lblShadeEnlightEnlightColor.TabIndex = 19
        Me.lblShadeEnlightEnlightColor.Text = "Couleur de surlignage"
        Me.lblShadeEnlightEnlightColor.Visible = False
        '
        'lblShadeEnlightSelectedColor
        '
        Me.lblShadeEnlightSelectedColor.AutoSize = True
        Me.lblShadeEnlightSelectedColor.Location = New System.Drawing.Point(21, 398)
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
        Me.lblShadeEnlightEnlighColorShow.Location = New System.Drawing.Point(132, 426)
        Me.lblShadeEnlightEnlighColorShow.Name = "lblShadeEnlightEnlighColorShow"
        Me.lblShadeEnlightEnlighColorShow.Size = New System.Drawing.Size(40, 23)
        Me.lblShadeEnlightEnlighColorShow.TabIndex = 17
        Me.lblShadeEnlightEnlighColorShow.Tag = "NoAccess"
        Me.lblShadeEnlightEnlighColorShow.Visible = False
        '
        'lblShadeEnlightSelectedColorShow
        '
        Me.lblShadeEnlightSelectedColorShow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblShadeEnlightSelectedColorShow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShadeEnlightSelectedColorShow.Location = New System.Drawing.Point(132, 393)
        Me.lblShadeEnlightSelectedColorShow.Name = "lblShadeEnlightSelectedColorShow"
        Me.lblShadeEnlightSelectedColorShow.Size = New System.Drawing.Size(40, 23)
        Me.lblShadeEnlightSelectedColorShow.TabIndex = 16
        Me.lblShadeEnlightSelectedColorShow.Tag = "NoAccess"
        Me.lblShadeEnlightSelectedColorShow.Visible = False
        '
        'chkShadeEnlight
        '
        Me.chkShadeEnlight.AutoSize = True
        Me.chkShadeEnlight.Location = New System.Drawing.Point(6, 284)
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
        Me.cmbShadesValue.Visible = False
        '
        'chkGradesValues
        '
        Me.chkGradesValues.AutoSize = True
        Me.chkGradesValues.Location = New System.Drawing.Point(6, 124)
        Me.chkGradesValues.Name = "chkGradesValues"
        Me.chkGradesValues.Size = New System.Drawing.Size(108, 17)
        Me.chkGradesValues.TabIndex = 5
        Me.chkGradesValues.Text = "Fausses couleurs"
        Me.chkGradesValues.UseVisualStyleBackColor = True
        '
        'btnAutoExposure
        '
        Me.btnAutoExposure.BackColor = System.Drawing.Color.White
        Me.btnAutoExposure.BackgroundImage = My.Resources.Resources.grp_lightbulb_on
        Me.btnAutoExposure.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAutoExposure.Location = New System.Drawing.Point(194, 101)
        Me.btnAutoExposure.Name = "btnAutoExposure"
        Me.btnAutoExposure.Size = New System.Drawing.Size(62, 63)
        Me.btnAutoExposure.TabIndex = 11
        Me.btnAutoExposure.UseVisualStyleBackColor = False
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
        Me.extSlShadeEnlightLuminosity.decimalPoint = 0
        Me.extSlShadeEnlightLuminosity.displayMode = 1
        Me.extSlShadeEnlightLuminosity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlShadeEnlightLuminosity.Location = New System.Drawing.Point(6, 348)
        Me.extSlShadeEnlightLuminosity.maximum = 255
        Me.extSlShadeEnlightLuminosity.minimum = 0
        Me.extSlShadeEnlightLuminosity.Name = "extSlShadeEnlightLuminosity"
        Me.extSlShadeEnlightLuminosity.pText = "Luminosité"
        Me.extSlShadeEnlightLuminosity.ResetByClick = True
        Me.extSlShadeEnlightLuminosity.ResetValue = New Decimal(New Integer() {127, 0, 0, 0})
        Me.extSlShadeEnlightLuminosity.Size = New System.Drawing.Size(251, 42)
        Me.extSlShadeEnlightLuminosity.smallChange = 1
        Me.extSlShadeEnlightLuminosity.TabIndex = 22
        Me.extSlShadeEnlightLuminosity.tickFrequency = 10
        Me.extSlShadeEnlightLuminosity.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlShadeEnlightLuminosity.value = New Decimal(New Integer() {224, 0, 0, 0})
        Me.extSlShadeEnlightLuminosity.Visible = False
        '
        'extSlShadeSelectivity
        '
        Me.extSlShadeSelectivity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlShadeSelectivity.decimalPoint = 0
        Me.extSlShadeSelectivity.displayMode = 1
        Me.extSlShadeSelectivity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlShadeSelectivity.Location = New System.Drawing.Point(6, 459)
        Me.extSlShadeSelectivity.maximum = 100
        Me.extSlShadeSelectivity.minimum = 0
        Me.extSlShadeSelectivity.Name = "extSlShadeSelectivity"
        Me.extSlShadeSelectivity.pText = "Sélectivité"
        Me.extSlShadeSelectivity.ResetByClick = True
        Me.extSlShadeSelectivity.ResetValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.extSlShadeSelectivity.Size = New System.Drawing.Size(251, 42)
        Me.extSlShadeSelectivity.smallChange = 1
        Me.extSlShadeSelectivity.TabIndex = 20
        Me.extSlShadeSelectivity.tickFrequency = 10
        Me.extSlShadeSelectivity.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlShadeSelectivity.value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.extSlShadeSelectivity.Visible = False
        '
        'extSlScalePeriod
        '
        Me.extSlScalePeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlScalePeriod.decimalPoint = 0
        Me.extSlScalePeriod.displayMode = 1
        Me.extSlScalePeriod.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlScalePeriod.Location = New System.Drawing.Point(2, 170)
        Me.extSlScalePeriod.maximum = 5
        Me.extSlScalePeriod.minimum = 1
        Me.extSlScalePeriod.Name = "extSlScalePeriod"
        Me.extSlScalePeriod.pText = "Périodicité"
        Me.extSlScalePeriod.ResetByClick = True
        Me.extSlScalePeriod.ResetValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlScalePeriod.Size = New System.Drawing.Size(256, 42)
        Me.extSlScalePeriod.smallChange = 1
        Me.extSlScalePeriod.TabIndex = 9
        Me.extSlScalePeriod.tickFrequency = 1
        Me.extSlScalePeriod.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlScalePeriod.value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlScalePeriod.Visible = False
        '
        'extSlSaturation
        '
        Me.extSlSaturation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlSaturation.decimalPoint = 0
        Me.extSlSaturation.displayMode = 1
        Me.extSlSaturation.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlSaturation.Location = New System.Drawing.Point(6, 53)
        Me.extSlSaturation.maximum = 50
        Me.extSlSaturation.minimum = -50
        Me.extSlSaturation.Name = "extSlSaturation"
        Me.extSlSaturation.pText = "Saturation"
        Me.extSlSaturation.ResetByClick = True
        Me.extSlSaturation.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlSaturation.Size = New System.Drawing.Size(251, 42)
        Me.extSlSaturation.smallChange = 1
        Me.extSlSaturation.TabIndex = 4
        Me.extSlSaturation.tickFrequency = 10
        Me.extSlSaturation.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlSaturation.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'extSlLuminosity
        '
        Me.extSlLuminosity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlLuminosity.decimalPoint = 0
        Me.extSlLuminosity.displayMode = 1
        Me.extSlLuminosity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlLuminosity.Location = New System.Drawing.Point(6, 6)
        Me.extSlLuminosity.maximum = 50
        Me.extSlLuminosity.minimum = -50
        Me.extSlLuminosity.Name = "extSlLuminosity"
        Me.extSlLuminosity.pText = "Luminosité"
        Me.extSlLuminosity.ResetByClick = True
        Me.extSlLuminosity.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlLuminosity.Size = New System.Drawing.Size(251, 42)
        Me.extSlLuminosity.smallChange = 1
        Me.extSlLuminosity.TabIndex = 3
        Me.extSlLuminosity.tickFrequency = 10
        Me.extSlLuminosity.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlLuminosity.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tabMeasure
        '
        Me.tabMeasure.BackColor = System.Drawing.SystemColors.Control
        Me.tabMeasure.Controls.Add(Me.btnHelp23)
        Me.tabMeasure.Controls.Add(Me.lblPixelColor)
        Me.tabMeasure.Controls.Add(Me.lblPixelLocation)
        Me.tabMeasure.Controls.Add(Me.txtColor)
        Me.tabMeasure.Controls.Add(Me.txtPostMeasure)
        Me.tabMeasure.Controls.Add(Me.txtPreMeasure)
        Me.tabMeasure.Controls.Add(Me.chkPostGray)
        Me.tabMeasure.Controls.Add(Me.chkPostLog)
        Me.tabMeasure.Controls.Add(Me.chkPostBlue)
        Me.tabMeasure.Controls.Add(Me.chkPostGreen)
        Me.tabMeasure.Controls.Add(Me.chkPostRed)
        Me.tabMeasure.Controls.Add(Me.chkPreGray)
        Me.tabMeasure.Controls.Add(Me.chkPreLog)
        Me.tabMeasure.Controls.Add(Me.chkPreBlue)
        Me.tabMeasure.Controls.Add(Me.chkPreGreen)
        Me.tabMeasure.Controls.Add(Me.chkPreRed)
        Me.tabMeasure.Controls.Add(Me.Label2)
        Me.tabMeasure.Controls.Add(Me.Label1)
        Me.tabMeasure.Controls.Add(Me.pnlHistPost)
        Me.tabMeasure.Controls.Add(Me.pnlHistPre)
        Me.tabMeasure.Location = New System.Drawing.Point(4, 22)
        Me.tabMeasure.Name = "tabMeasure"
        Me.tabMeasure.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMeasure.Size = New System.Drawing.Size(263, 521)
        Me.tabMeasure.TabIndex = 2
        Me.tabMeasure.Text = "Mesures"
        '
        'btnHelp23
        '
        Me.btnHelp23.BackColor = System.Drawing.Color.White
        Me.btnHelp23.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp23.Location = New System.Drawing.Point(195, 152)
        Me.btnHelp23.Name = "btnHelp23"
        Me.btnHelp23.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp23.TabIndex = 28
        Me.btnHelp23.UseVisualStyleBackColor = False
        Me.btnHelp23.Visible = False
        '
        'lblPixelColor
        '
        Me.lblPixelColor.AutoSize = True
        Me.lblPixelColor.Location = New System.Drawing.Point(7, 475)
        Me.lblPixelColor.Name = "lblPixelColor"
        Me.lblPixelColor.Size = New System.Drawing.Size(40, 13)
        Me.lblPixelColor.TabIndex = 18
        Me.lblPixelColor.Text = "Label3"
        '
        'lblPixelLocation
        '
        Me.lblPixelLocation.AutoSize = True
        Me.lblPixelLocation.Location = New System.Drawing.Point(6, 462)
        Me.lblPixelLocation.Name = "lblPixelLocation"
        Me.lblPixelLocation.Size = New System.Drawing.Size(40, 13)
        Me.lblPixelLocation.TabIndex = 17
        Me.lblPixelLocation.Text = "Label3"
        '
        'txtColor
        '
        Me.txtColor.BackColor = System.Drawing.Color.White
        Me.txtColor.Location = New System.Drawing.Point(6, 439)
        Me.txtColor.Name = "txtColor"
        Me.txtColor.ReadOnly = True
        Me.txtColor.Size = New System.Drawing.Size(248, 20)
        Me.txtColor.TabIndex = 16
        '
        'txtPostMeasure
        '
        Me.txtPostMeasure.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPostMeasure.Location = New System.Drawing.Point(57, 373)
        Me.txtPostMeasure.Multiline = True
        Me.txtPostMeasure.Name = "txtPostMeasure"
        Me.txtPostMeasure.ReadOnly = True
        Me.txtPostMeasure.Size = New System.Drawing.Size(197, 60)
        Me.txtPostMeasure.TabIndex = 15
        Me.txtPostMeasure.Text = "ligne 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne 3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne " &
    "4"
        Me.txtPostMeasure.Visible = False
        '
        'txtPreMeasure
        '
        Me.txtPreMeasure.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreMeasure.Location = New System.Drawing.Point(57, 155)
        Me.txtPreMeasure.Multiline = True
        Me.txtPreMeasure.Name = "txtPreMeasure"
        Me.txtPreMeasure.ReadOnly = True
        Me.txtPreMeasure.Size = New System.Drawing.Size(197, 60)
        Me.txtPreMeasure.TabIndex = 14
        Me.txtPreMeasure.Text = "ligne 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne 3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne " &
    "4"
        Me.txtPreMeasure.Visible = False
        '
        'chkPostGray
        '
        Me.chkPostGray.AutoSize = True
        Me.chkPostGray.Location = New System.Drawing.Point(7, 370)
        Me.chkPostGray.Name = "chkPostGray"
        Me.chkPostGray.Size = New System.Drawing.Size(44, 17)
        Me.chkPostGray.TabIndex = 13
        Me.chkPostGray.Text = "Gris"
        Me.chkPostGray.UseVisualStyleBackColor = True
        '
        'chkPostLog
        '
        Me.chkPostLog.AutoSize = True
        Me.chkPostLog.Location = New System.Drawing.Point(210, 347)
        Me.chkPostLog.Name = "chkPostLog"
        Me.chkPostLog.Size = New System.Drawing.Size(44, 17)
        Me.chkPostLog.TabIndex = 12
        Me.chkPostLog.Text = "Log"
        Me.chkPostLog.UseVisualStyleBackColor = True
        '
        'chkPostBlue
        '
        Me.chkPostBlue.AutoSize = True
        Me.chkPostBlue.Checked = True
        Me.chkPostBlue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostBlue.Location = New System.Drawing.Point(122, 347)
        Me.chkPostBlue.Name = "chkPostBlue"
        Me.chkPostBlue.Size = New System.Drawing.Size(47, 17)
        Me.chkPostBlue.TabIndex = 11
        Me.chkPostBlue.Text = "Bleu"
        Me.chkPostBlue.UseVisualStyleBackColor = True
        '
        'chkPostGreen
        '
        Me.chkPostGreen.AutoSize = True
        Me.chkPostGreen.Checked = True
        Me.chkPostGreen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostGreen.Location = New System.Drawing.Point(71, 347)
        Me.chkPostGreen.Name = "chkPostGreen"
        Me.chkPostGreen.Size = New System.Drawing.Size(45, 17)
        Me.chkPostGreen.TabIndex = 10
        Me.chkPostGreen.Text = "Vert"
        Me.chkPostGreen.UseVisualStyleBackColor = True
        '
        'chkPostRed
        '
        Me.chkPostRed.AutoSize = True
        Me.chkPostRed.Checked = True
        Me.chkPostRed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostRed.Location = New System.Drawing.Point(7, 347)
        Me.chkPostRed.Name = "chkPostRed"
        Me.chkPostRed.Size = New System.Drawing.Size(58, 17)
        Me.chkPostRed.TabIndex = 9
        Me.chkPostRed.Text = "Rouge"
        Me.chkPostRed.UseVisualStyleBackColor = True
        '
        'chkPreGray
        '
        Me.chkPreGray.AutoSize = True
        Me.chkPreGray.Location = New System.Drawing.Point(7, 157)
        Me.chkPreGray.Name = "chkPreGray"
        Me.chkPreGray.Size = New System.Drawing.Size(44, 17)
        Me.chkPreGray.TabIndex = 8
        Me.chkPreGray.Text = "Gris"
        Me.chkPreGray.UseVisualStyleBackColor = True
        '
        'chkPreLog
        '
        Me.chkPreLog.AutoSize = True
        Me.chkPreLog.Location = New System.Drawing.Point(210, 134)
        Me.chkPreLog.Name = "chkPreLog"
        Me.chkPreLog.Size = New System.Drawing.Size(44, 17)
        Me.chkPreLog.TabIndex = 7
        Me.chkPreLog.Text = "Log"
        Me.chkPreLog.UseVisualStyleBackColor = True
        '
        'chkPreBlue
        '
        Me.chkPreBlue.AutoSize = True
        Me.chkPreBlue.Checked = True
        Me.chkPreBlue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreBlue.Location = New System.Drawing.Point(122, 134)
        Me.chkPreBlue.Name = "chkPreBlue"
        Me.chkPreBlue.Size = New System.Drawing.Size(47, 17)
        Me.chkPreBlue.TabIndex = 6
        Me.chkPreBlue.Text = "Bleu"
        Me.chkPreBlue.UseVisualStyleBackColor = True
        '
        'chkPreGreen
        '
        Me.chkPreGreen.AutoSize = True
        Me.chkPreGreen.Checked = True
        Me.chkPreGreen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreGreen.Location = New System.Drawing.Point(71, 134)
        Me.chkPreGreen.Name = "chkPreGreen"
        Me.chkPreGreen.Size = New System.Drawing.Size(45, 17)
        Me.chkPreGreen.TabIndex = 5
        Me.chkPreGreen.Text = "Vert"
        Me.chkPreGreen.UseVisualStyleBackColor = True
        '
        'chkPreRed
        '
        Me.chkPreRed.AutoSize = True
        Me.chkPreRed.Checked = True
        Me.chkPreRed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreRed.Location = New System.Drawing.Point(7, 134)
        Me.chkPreRed.Name = "chkPreRed"
        Me.chkPreRed.Size = New System.Drawing.Size(58, 17)
        Me.chkPreRed.TabIndex = 4
        Me.chkPreRed.Text = "Rouge"
        Me.chkPreRed.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 331)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Après traitement"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Avant traitement"
        '
        'pnlHistPost
        '
        Me.pnlHistPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHistPost.Location = New System.Drawing.Point(1, 221)
        Me.pnlHistPost.Name = "pnlHistPost"
        Me.pnlHistPost.Size = New System.Drawing.Size(256, 107)
        Me.pnlHistPost.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pnlHistPost.TabIndex = 1
        Me.pnlHistPost.TabStop = False
        '
        'pnlHistPre
        '
        Me.pnlHistPre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHistPre.Location = New System.Drawing.Point(4, 6)
        Me.pnlHistPre.Name = "pnlHistPre"
        Me.pnlHistPre.Size = New System.Drawing.Size(256, 107)
        Me.pnlHistPre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pnlHistPre.TabIndex = 0
        Me.pnlHistPre.TabStop = False
        '
        'tabFilters
        '
        Me.tabFilters.BackColor = System.Drawing.SystemColors.Control
        Me.tabFilters.Controls.Add(Me.btnHelp24)
        Me.tabFilters.Controls.Add(Me.pnlAdvancedFilter)
        Me.tabFilters.Controls.Add(Me.chkFilterAdvanced)
        Me.tabFilters.Controls.Add(Me.chkFilterApply)
        Me.tabFilters.Controls.Add(Me.cmbFilterChoice)
        Me.tabFilters.Controls.Add(Me.eslEffectRatio)
        Me.tabFilters.Location = New System.Drawing.Point(4, 22)
        Me.tabFilters.Name = "tabFilters"
        Me.tabFilters.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFilters.Size = New System.Drawing.Size(263, 521)
        Me.tabFilters.TabIndex = 3
        Me.tabFilters.Text = "Traitements"
        '
        'btnHelp24
        '
        Me.btnHelp24.BackColor = System.Drawing.Color.White
        Me.btnHelp24.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp24.Location = New System.Drawing.Point(3, 305)
        Me.btnHelp24.Name = "btnHelp24"
        Me.btnHelp24.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp24.TabIndex = 28
        Me.btnHelp24.UseVisualStyleBackColor = False
        Me.btnHelp24.Visible = False
        '
        'pnlAdvancedFilter
        '
        Me.pnlAdvancedFilter.Controls.Add(Me.extSlFilterPasses)
        Me.pnlAdvancedFilter.Controls.Add(Me.eSlFilterSelectivity)
        Me.pnlAdvancedFilter.Controls.Add(Me.eSlFilterRadius)
        Me.pnlAdvancedFilter.Location = New System.Drawing.Point(5, 132)
        Me.pnlAdvancedFilter.Name = "pnlAdvancedFilter"
        Me.pnlAdvancedFilter.Size = New System.Drawing.Size(252, 174)
        Me.pnlAdvancedFilter.TabIndex = 3
        Me.pnlAdvancedFilter.Visible = False
        '
        'extSlFilterPasses
        '
        Me.extSlFilterPasses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlFilterPasses.decimalPoint = 0
        Me.extSlFilterPasses.displayMode = 1
        Me.extSlFilterPasses.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlFilterPasses.Location = New System.Drawing.Point(0, 8)
        Me.extSlFilterPasses.maximum = 10
        Me.extSlFilterPasses.minimum = 1
        Me.extSlFilterPasses.Name = "extSlFilterPasses"
        Me.extSlFilterPasses.pText = "Nombre de passes"
        Me.extSlFilterPasses.ResetByClick = True
        Me.extSlFilterPasses.ResetValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlFilterPasses.Size = New System.Drawing.Size(246, 49)
        Me.extSlFilterPasses.smallChange = 1
        Me.extSlFilterPasses.TabIndex = 2
        Me.extSlFilterPasses.tickFrequency = 1
        Me.extSlFilterPasses.tickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.extSlFilterPasses.value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'eSlFilterSelectivity
        '
        Me.eSlFilterSelectivity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eSlFilterSelectivity.decimalPoint = 0
        Me.eSlFilterSelectivity.displayMode = 1
        Me.eSlFilterSelectivity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eSlFilterSelectivity.Location = New System.Drawing.Point(0, 118)
        Me.eSlFilterSelectivity.maximum = 200
        Me.eSlFilterSelectivity.minimum = 1
        Me.eSlFilterSelectivity.Name = "eSlFilterSelectivity"
        Me.eSlFilterSelectivity.pText = "Sélectivité"
        Me.eSlFilterSelectivity.ResetByClick = True
        Me.eSlFilterSelectivity.ResetValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.eSlFilterSelectivity.Size = New System.Drawing.Size(246, 49)
        Me.eSlFilterSelectivity.smallChange = 1
        Me.eSlFilterSelectivity.TabIndex = 1
        Me.eSlFilterSelectivity.tickFrequency = 1
        Me.eSlFilterSelectivity.tickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.eSlFilterSelectivity.value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'eSlFilterRadius
        '
        Me.eSlFilterRadius.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eSlFilterRadius.decimalPoint = 0
        Me.eSlFilterRadius.displayMode = 1
        Me.eSlFilterRadius.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eSlFilterRadius.Location = New System.Drawing.Point(0, 63)
        Me.eSlFilterRadius.maximum = 20
        Me.eSlFilterRadius.minimum = 1
        Me.eSlFilterRadius.Name = "eSlFilterRadius"
        Me.eSlFilterRadius.pText = "Taille"
        Me.eSlFilterRadius.ResetByClick = True
        Me.eSlFilterRadius.ResetValue = New Decimal(New Integer() {3, 0, 0, 0})
        Me.eSlFilterRadius.Size = New System.Drawing.Size(246, 49)
        Me.eSlFilterRadius.smallChange = 1
        Me.eSlFilterRadius.TabIndex = 0
        Me.eSlFilterRadius.tickFrequency = 1
        Me.eSlFilterRadius.tickStyle = System.Windows.Forms.TickStyle.BottomRight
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
        'eslEffectRatio
        '
        Me.eslEffectRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslEffectRatio.decimalPoint = 0
        Me.eslEffectRatio.displayMode = 1
        Me.eslEffectRatio.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslEffectRatio.Location = New System.Drawing.Point(5, 77)
        Me.eslEffectRatio.maximum = 100
        Me.eslEffectRatio.minimum = 0
        Me.eslEffectRatio.Name = "eslEffectRatio"
        Me.eslEffectRatio.pText = "Effet"
        Me.eslEffectRatio.ResetByClick = True
        Me.eslEffectRatio.ResetValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.eslEffectRatio.Size = New System.Drawing.Size(246, 49)
        Me.eslEffectRatio.smallChange = 5
        Me.eslEffectRatio.TabIndex = 4
        Me.eslEffectRatio.tickFrequency = 10
        Me.eslEffectRatio.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslEffectRatio.value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'tabInk
        '
        Me.tabInk.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabInk.Controls.Add(Me.btnHelp25)
        Me.tabInk.Controls.Add(Me.pnlInkIsBusy)
        Me.tabInk.Controls.Add(Me.lblInfo)
        Me.tabInk.Controls.Add(Me.pnlInkFull)
        Me.tabInk.Controls.Add(Me.rdInkFull)
        Me.tabInk.Controls.Add(Me.rdInkSimple)
        Me.tabInk.Controls.Add(Me.btnInkUnify)
        Me.tabInk.Controls.Add(Me.btnInkShade)
        Me.tabInk.Controls.Add(Me.btnInkPlainColorModify)
        Me.tabInk.Controls.Add(Me.btnInkBorderColorModify)
        Me.tabInk.Controls.Add(Me.lblTitleInnerInk)
        Me.tabInk.Controls.Add(Me.lblTitleBoundaryInk)
        Me.tabInk.Controls.Add(Me.lblInkPlain)
        Me.tabInk.Controls.Add(Me.lblInkBorder)
        Me.tabInk.Controls.Add(Me.btnPaperColor)
        Me.tabInk.Controls.Add(Me.lblPaperColor)
        Me.tabInk.Controls.Add(Me.lblTitlePaperColor)
        Me.tabInk.Controls.Add(Me.btnInkEdgeColorModify)
        Me.tabInk.Controls.Add(Me.lblInkEdge)
        Me.tabInk.Controls.Add(Me.lblTitleInkBoundary)
        Me.tabInk.Controls.Add(Me.btnInkSettings)
        Me.tabInk.Controls.Add(Me.btnInkPeek)
        Me.tabInk.Controls.Add(Me.extSlInkPath)
        Me.tabInk.Controls.Add(Me.extSlPaperMix)
        Me.tabInk.Controls.Add(Me.extSlInkMix)
        Me.tabInk.Location = New System.Drawing.Point(4, 22)
        Me.tabInk.Name = "tabInk"
        Me.tabInk.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInk.Size = New System.Drawing.Size(263, 521)
        Me.tabInk.TabIndex = 4
        Me.tabInk.Text = "Encre"
        Me.tabInk.ToolTipText = "Discrimination entre encre et papier"
        '
        'btnHelp25
        '
        Me.btnHelp25.BackColor = System.Drawing.Color.White
        Me.btnHelp25.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp25.Location = New System.Drawing.Point(6, 452)
        Me.btnHelp25.Name = "btnHelp25"
        Me.btnHelp25.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp25.TabIndex = 28
        Me.btnHelp25.UseVisualStyleBackColor = False
        Me.btnHelp25.Visible = False
        '
        'pnlInkIsBusy
        '
        Me.pnlInkIsBusy.Controls.Add(Me.lblInkDetectionInfo)
        Me.pnlInkIsBusy.Controls.Add(Me.btnInkAdvancedSettings)
        Me.pnlInkIsBusy.Controls.Add(Me.lstInkProgress)
        Me.pnlInkIsBusy.Controls.Add(Me.btnShowInkProgress)
        Me.pnlInkIsBusy.Controls.Add(Me.ProgressBar1)
        Me.pnlInkIsBusy.Controls.Add(Me.lblInkLocationProgress)
        Me.pnlInkIsBusy.Location = New System.Drawing.Point(2, 6)
        Me.pnlInkIsBusy.Name = "pnlInkIsBusy"
        Me.pnlInkIsBusy.Size = New System.Drawing.Size(260, 415)
        Me.pnlInkIsBusy.TabIndex = 8
        Me.pnlInkIsBusy.Visible = False
        '
        'lblInkDetectionInfo
        '
        Me.lblInkDetectionInfo.AutoSize = True
        Me.lblInkDetectionInfo.Location = New System.Drawing.Point(3, 364)
        Me.lblInkDetectionInfo.Name = "lblInkDetectionInfo"
        Me.lblInkDetectionInfo.Size = New System.Drawing.Size(59, 13)
        Me.lblInkDetectionInfo.TabIndex = 24
        Me.lblInkDetectionInfo.Text = "Information"
        Me.lblInkDetectionInfo.Visible = False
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
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 40)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(242, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 1
        Me.ProgressBar1.Value = 100
        '
        'lblInkLocationProgress
        '
        Me.lblInkLocationProgress.AutoSize = True
        Me.lblInkLocationProgress.Location = New System.Drawing.Point(3, 10)
        Me.lblInkLocationProgress.Name = "lblInkLocationProgress"
        Me.lblInkLocationProgress.Size = New System.Drawing.Size(245, 13)
        Me.lblInkLocationProgress.TabIndex = 0
        Me.lblInkLocationProgress.Text = "Localisation de l'encre en cours. Veuillez patienter."
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(6, 353)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(59, 13)
        Me.lblInfo.TabIndex = 23
        Me.lblInfo.Text = "Information"
        Me.lblInfo.Visible = False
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
        Me.pnlInkFull.Location = New System.Drawing.Point(6, 25)
        Me.pnlInkFull.Name = "pnlInkFull"
        Me.pnlInkFull.Size = New System.Drawing.Size(258, 292)
        Me.pnlInkFull.TabIndex = 22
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
        Me.lblInkPlain_Ext.Tag = "No Access"
        '
        'eslInkPlain_Ext
        '
        Me.eslInkPlain_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslInkPlain_Ext.decimalPoint = 0
        Me.eslInkPlain_Ext.displayMode = 2
        Me.eslInkPlain_Ext.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslInkPlain_Ext.Location = New System.Drawing.Point(3, 185)
        Me.eslInkPlain_Ext.maximum = 100
        Me.eslInkPlain_Ext.minimum = 0
        Me.eslInkPlain_Ext.Name = "eslInkPlain_Ext"
        Me.eslInkPlain_Ext.pText = "Original                                           encre"
        Me.eslInkPlain_Ext.ResetByClick = True
        Me.eslInkPlain_Ext.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslInkPlain_Ext.Size = New System.Drawing.Size(251, 46)
        Me.eslInkPlain_Ext.smallChange = 1
        Me.eslInkPlain_Ext.TabIndex = 13
        Me.eslInkPlain_Ext.tickFrequency = 5
        Me.eslInkPlain_Ext.tickStyle = System.Windows.Forms.TickStyle.TopLeft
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
        Me.lblInkBorder_Ext.Tag = "No Access"
        '
        'eslInkEdge_Ext
        '
        Me.eslInkEdge_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslInkEdge_Ext.decimalPoint = 0
        Me.eslInkEdge_Ext.displayMode = 2
        Me.eslInkEdge_Ext.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslInkEdge_Ext.Location = New System.Drawing.Point(3, 135)
        Me.eslInkEdge_Ext.maximum = 100
        Me.eslInkEdge_Ext.minimum = 0
        Me.eslInkEdge_Ext.Name = "eslInkEdge_Ext"
        Me.eslInkEdge_Ext.pText = "Original                                  Bord encre"
        Me.eslInkEdge_Ext.ResetByClick = True
        Me.eslInkEdge_Ext.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslInkEdge_Ext.Size = New System.Drawing.Size(251, 46)
        Me.eslInkEdge_Ext.smallChange = 1
        Me.eslInkEdge_Ext.TabIndex = 11
        Me.eslInkEdge_Ext.tickFrequency = 5
        Me.eslInkEdge_Ext.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslInkEdge_Ext.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'lblInkEdge_Ext
        '
        Me.lblInkEdge_Ext.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.lblInkEdge_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInkEdge_Ext.Location = New System.Drawing.Point(7, 112)
        Me.lblInkEdge_Ext.Name = "lblInkEdge_Ext"
        Me.lblInkEdge_Ext.Size = New System.Drawing.Size(45, 17)
        Me.lblInkEdge_Ext.TabIndex = 10
        Me.lblInkEdge_Ext.Tag = "No Access"
        '
        'eslInkBorder_Ext
        '
        Me.eslInkBorder_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslInkBorder_Ext.decimalPoint = 0
        Me.eslInkBorder_Ext.displayMode = 2
        Me.eslInkBorder_Ext.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslInkBorder_Ext.Location = New System.Drawing.Point(3, 86)
        Me.eslInkBorder_Ext.maximum = 100
        Me.eslInkBorder_Ext.minimum = 0
        Me.eslInkBorder_Ext.Name = "eslInkBorder_Ext"
        Me.eslInkBorder_Ext.pText = "Original                                Limite encre"
        Me.eslInkBorder_Ext.ResetByClick = True
        Me.eslInkBorder_Ext.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslInkBorder_Ext.Size = New System.Drawing.Size(251, 46)
        Me.eslInkBorder_Ext.smallChange = 1
        Me.eslInkBorder_Ext.TabIndex = 9
        Me.eslInkBorder_Ext.tickFrequency = 5
        Me.eslInkBorder_Ext.tickStyle = System.Windows.Forms.TickStyle.TopLeft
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
        Me.lblPaperColor_Ext.Tag = "No Access"
        '
        'eslPaperRatio
        '
        Me.eslPaperRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslPaperRatio.decimalPoint = 0
        Me.eslPaperRatio.displayMode = 2
        Me.eslPaperRatio.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslPaperRatio.Location = New System.Drawing.Point(3, 5)
        Me.eslPaperRatio.maximum = 100
        Me.eslPaperRatio.minimum = 0
        Me.eslPaperRatio.Name = "eslPaperRatio"
        Me.eslPaperRatio.pText = "Original                                           Papier"
        Me.eslPaperRatio.ResetByClick = True
        Me.eslPaperRatio.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslPaperRatio.Size = New System.Drawing.Size(251, 46)
        Me.eslPaperRatio.smallChange = 1
        Me.eslPaperRatio.TabIndex = 7
        Me.eslPaperRatio.tickFrequency = 5
        Me.eslPaperRatio.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslPaperRatio.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'rdInkFull
        '
        Me.rdInkFull.AutoSize = True
        Me.rdInkFull.Location = New System.Drawing.Point(135, 6)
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
        'lblTitleInnerInk
        '
        Me.lblTitleInnerInk.AutoSize = True
        Me.lblTitleInnerInk.Location = New System.Drawing.Point(6, 100)
        Me.lblTitleInnerInk.Name = "lblTitleInnerInk"
        Me.lblTitleInnerInk.Size = New System.Drawing.Size(66, 13)
        Me.lblTitleInnerInk.TabIndex = 13
        Me.lblTitleInnerInk.Text = "Pleine encre"
        '
        'lblTitleBoundaryInk
        '
        Me.lblTitleBoundaryInk.AutoSize = True
        Me.lblTitleBoundaryInk.Location = New System.Drawing.Point(6, 74)
        Me.lblTitleBoundaryInk.Name = "lblTitleBoundaryInk"
        Me.lblTitleBoundaryInk.Size = New System.Drawing.Size(59, 13)
        Me.lblTitleBoundaryInk.TabIndex = 12
        Me.lblTitleBoundaryInk.Text = "Bord encre"
        '
        'lblInkPlain
        '
        Me.lblInkPlain.BackColor = System.Drawing.Color.DarkRed
        Me.lblInkPlain.Location = New System.Drawing.Point(99, 93)
        Me.lblInkPlain.Name = "lblInkPlain"
        Me.lblInkPlain.Size = New System.Drawing.Size(78, 25)
        Me.lblInkPlain.TabIndex = 11
        Me.lblInkPlain.Tag = "No Access"
        '
        'lblInkBorder
        '
        Me.lblInkBorder.BackColor = System.Drawing.Color.Red
        Me.lblInkBorder.Location = New System.Drawing.Point(99, 67)
        Me.lblInkBorder.Name = "lblInkBorder"
        Me.lblInkBorder.Size = New System.Drawing.Size(78, 25)
        Me.lblInkBorder.TabIndex = 10
        Me.lblInkBorder.Tag = "No Access"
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
        Me.lblPaperColor.Size = New System.Drawing.Size(78, 25)
        Me.lblPaperColor.TabIndex = 4
        Me.lblPaperColor.Tag = "No Access"
        '
        'lblTitlePaperColor
        '
        Me.lblTitlePaperColor.AutoSize = True
        Me.lblTitlePaperColor.Location = New System.Drawing.Point(6, 231)
        Me.lblTitlePaperColor.Name = "lblTitlePaperColor"
        Me.lblTitlePaperColor.Size = New System.Drawing.Size(90, 13)
        Me.lblTitlePaperColor.TabIndex = 3
        Me.lblTitlePaperColor.Text = "Couleur du papier"
        '
        'btnInkEdgeColorModify
        '
        Me.btnInkEdgeColorModify.Location = New System.Drawing.Point(181, 39)
        Me.btnInkEdgeColorModify.Name = "btnInkEdgeColorModify"
        Me.btnInkEdgeColorModify.Size = New System.Drawing.Size(75, 23)
        Me.btnInkEdgeColorModify.TabIndex = 2
        Me.btnInkEdgeColorModify.Text = "Modifier"
        Me.btnInkEdgeColorModify.UseVisualStyleBackColor = True
        '
        'lblInkEdge
        '
        Me.lblInkEdge.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.lblInkEdge.Location = New System.Drawing.Point(99, 44)
        Me.lblInkEdge.Name = "lblInkEdge"
        Me.lblInkEdge.Size = New System.Drawing.Size(78, 23)
        Me.lblInkEdge.TabIndex = 1
        Me.lblInkEdge.Tag = "No access"
        '
        'lblTitleInkBoundary
        '
        Me.lblTitleInkBoundary.AutoSize = True
        Me.lblTitleInkBoundary.Location = New System.Drawing.Point(6, 48)
        Me.lblTitleInkBoundary.Name = "lblTitleInkBoundary"
        Me.lblTitleInkBoundary.Size = New System.Drawing.Size(64, 13)
        Me.lblTitleInkBoundary.TabIndex = 0
        Me.lblTitleInkBoundary.Text = "Limite encre"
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
        Me.extSlInkPath.decimalPoint = 0
        Me.extSlInkPath.displayMode = 2
        Me.extSlInkPath.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlInkPath.Location = New System.Drawing.Point(6, 396)
        Me.extSlInkPath.maximum = 100
        Me.extSlInkPath.minimum = 0
        Me.extSlInkPath.Name = "extSlInkPath"
        Me.extSlInkPath.pText = "Original                                           encre"
        Me.extSlInkPath.ResetByClick = True
        Me.extSlInkPath.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlInkPath.Size = New System.Drawing.Size(251, 46)
        Me.extSlInkPath.smallChange = 1
        Me.extSlInkPath.TabIndex = 18
        Me.extSlInkPath.tickFrequency = 5
        Me.extSlInkPath.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlInkPath.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlInkPath.Visible = False
        '
        'extSlPaperMix
        '
        Me.extSlPaperMix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlPaperMix.decimalPoint = 0
        Me.extSlPaperMix.displayMode = 2
        Me.extSlPaperMix.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlPaperMix.Location = New System.Drawing.Point(6, 275)
        Me.extSlPaperMix.maximum = 100
        Me.extSlPaperMix.minimum = 0
        Me.extSlPaperMix.Name = "extSlPaperMix"
        Me.extSlPaperMix.pText = "Original                                         papier"
        Me.extSlPaperMix.ResetByClick = True
        Me.extSlPaperMix.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlPaperMix.Size = New System.Drawing.Size(251, 46)
        Me.extSlPaperMix.smallChange = 1
        Me.extSlPaperMix.TabIndex = 7
        Me.extSlPaperMix.tickFrequency = 5
        Me.extSlPaperMix.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlPaperMix.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'extSlInkMix
        '
        Me.extSlInkMix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlInkMix.decimalPoint = 0
        Me.extSlInkMix.displayMode = 2
        Me.extSlInkMix.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlInkMix.Location = New System.Drawing.Point(6, 165)
        Me.extSlInkMix.maximum = 100
        Me.extSlInkMix.minimum = 0
        Me.extSlInkMix.Name = "extSlInkMix"
        Me.extSlInkMix.pText = "Original                                           encre"
        Me.extSlInkMix.ResetByClick = True
        Me.extSlInkMix.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlInkMix.Size = New System.Drawing.Size(251, 46)
        Me.extSlInkMix.smallChange = 1
        Me.extSlInkMix.TabIndex = 6
        Me.extSlInkMix.tickFrequency = 5
        Me.extSlInkMix.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlInkMix.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tabContrastByZones
        '
        Me.tabContrastByZones.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabContrastByZones.Controls.Add(Me.btnHelp26)
        Me.tabContrastByZones.Controls.Add(Me.chkAutoCtrByZone)
        Me.tabContrastByZones.Controls.Add(Me.chkAutoLumByZone)
        Me.tabContrastByZones.Controls.Add(Me.chkContrastByZones)
        Me.tabContrastByZones.Controls.Add(Me.extSlAutoLum)
        Me.tabContrastByZones.Controls.Add(Me.extSlAutoCtr)
        Me.tabContrastByZones.Controls.Add(Me.UsrContrastZones1)
        Me.tabContrastByZones.Location = New System.Drawing.Point(4, 22)
        Me.tabContrastByZones.Name = "tabContrastByZones"
        Me.tabContrastByZones.Padding = New System.Windows.Forms.Padding(3)
        Me.tabContrastByZones.Size = New System.Drawing.Size(263, 521)
        Me.tabContrastByZones.TabIndex = 5
        Me.tabContrastByZones.Text = "Zones"
        '
        'btnHelp26
        '
        Me.btnHelp26.BackColor = System.Drawing.Color.White
        Me.btnHelp26.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp26.Location = New System.Drawing.Point(6, 452)
        Me.btnHelp26.Name = "btnHelp26"
        Me.btnHelp26.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp26.TabIndex = 28
        Me.btnHelp26.UseVisualStyleBackColor = False
        Me.btnHelp26.Visible = False
        '
        'chkAutoCtrByZone
        '
        Me.chkAutoCtrByZone.AutoSize = True
        Me.chkAutoCtrByZone.Location = New System.Drawing.Point(28, 105)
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
        Me.chkAutoLumByZone.Location = New System.Drawing.Point(28, 28)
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
        'extSlAutoLum
        '
        Me.extSlAutoLum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlAutoLum.decimalPoint = 0
        Me.extSlAutoLum.displayMode = 1
        Me.extSlAutoLum.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlAutoLum.Location = New System.Drawing.Point(28, 52)
        Me.extSlAutoLum.maximum = 100
        Me.extSlAutoLum.minimum = 1
        Me.extSlAutoLum.Name = "extSlAutoLum"
        Me.extSlAutoLum.pText = "Correction"
        Me.extSlAutoLum.ResetByClick = True
        Me.extSlAutoLum.ResetValue = New Decimal(New Integer() {45, 0, 0, 0})
        Me.extSlAutoLum.Size = New System.Drawing.Size(228, 47)
        Me.extSlAutoLum.smallChange = 1
        Me.extSlAutoLum.TabIndex = 5
        Me.extSlAutoLum.tickFrequency = 5
        Me.extSlAutoLum.tickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.extSlAutoLum.value = New Decimal(New Integer() {45, 0, 0, 0})
        '
        'extSlAutoCtr
        '
        Me.extSlAutoCtr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlAutoCtr.decimalPoint = 0
        Me.extSlAutoCtr.displayMode = 1
        Me.extSlAutoCtr.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlAutoCtr.Location = New System.Drawing.Point(28, 129)
        Me.extSlAutoCtr.maximum = 10
        Me.extSlAutoCtr.minimum = 1
        Me.extSlAutoCtr.Name = "extSlAutoCtr"
        Me.extSlAutoCtr.pText = "Correction"
        Me.extSlAutoCtr.ResetByClick = True
        Me.extSlAutoCtr.ResetValue = New Decimal(New Integer() {3, 0, 0, 0})
        Me.extSlAutoCtr.Size = New System.Drawing.Size(228, 47)
        Me.extSlAutoCtr.smallChange = 1
        Me.extSlAutoCtr.TabIndex = 4
        Me.extSlAutoCtr.tickFrequency = 1
        Me.extSlAutoCtr.tickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.extSlAutoCtr.value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.extSlAutoCtr.Visible = False
        '
        'UsrContrastZones1
        '
        Me.UsrContrastZones1.controlSize = 256
        Me.UsrContrastZones1.Location = New System.Drawing.Point(5, 190)
        Me.UsrContrastZones1.Name = "UsrContrastZones1"
        Me.UsrContrastZones1.Size = New System.Drawing.Size(256, 256)
        Me.UsrContrastZones1.TabIndex = 0
        '
        'tabGeometry
        '
        Me.tabGeometry.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabGeometry.Controls.Add(Me.btnHelp27)
        Me.tabGeometry.Controls.Add(Me.chkGridRows)
        Me.tabGeometry.Controls.Add(Me.btnGeometryUndo)
        Me.tabGeometry.Controls.Add(Me.btnGeometryRedo)
        Me.tabGeometry.Controls.Add(Me.chkGeometryDisplayMarkers)
        Me.tabGeometry.Controls.Add(Me.btnRotateLeft)
        Me.tabGeometry.Controls.Add(Me.btnRotateRight)
        Me.tabGeometry.Controls.Add(Me.chkGeometryPreview)
        Me.tabGeometry.Controls.Add(Me.lblDestinationSize)
        Me.tabGeometry.Controls.Add(Me.lblSourceSize)
        Me.tabGeometry.Controls.Add(Me.lblFinalSize)
        Me.tabGeometry.Controls.Add(Me.lblOriginalSize)
        Me.tabGeometry.Controls.Add(Me.btnSymetryH)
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
        Me.chkGeometryDisplayMarkers.Location = New System.Drawing.Point(78, 28)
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
        Me.btnRotateLeft.TabIndex = 28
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
        Me.eslGrid.displayMode = 1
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
        Me.eslFineRotation.displayMode = 1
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
        Me.eslFineRotation.TabIndex = 25
        Me.eslFineRotation.tickFrequency = 10
        Me.eslFineRotation.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslFineRotation.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'eslRotation
        '
        Me.eslRotation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslRotation.decimalPoint = 0
        Me.eslRotation.displayMode = 1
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
        'dlgColorDialog
        '
        Me.dlgColorDialog.AnyColor = True
        '
        'mnuContrastLocal
        '
        Me.mnuContrastLocal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripSeparator1, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripSeparator2, Me.ToolStripMenuItem5, Me.ToolStripSeparator7, Me.ToolStripMenuItem6, Me.ToolStripSeparator8, Me.ToolStripMenuItem7})
        Me.mnuContrastLocal.Name = "mnuContrast"
        Me.mnuContrastLocal.Size = New System.Drawing.Size(167, 182)
        Me.mnuContrastLocal.Text = "Contraste utilisateur"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem1.Text = "Ajouter un point"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem2.Text = "Effacer le point"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem3.Text = "Enregistrer sous..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem4.Text = "Enregistrer"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem5.Text = "Charger ..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem6.Text = "Gérer la liste"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItem7.Text = "Réinitialiser"
        '
        'tmrTrackBar
        '
        Me.tmrTrackBar.Interval = 500
        '
        'usrImageSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabTools)
        Me.Name = "usrImageSettings"
        Me.Size = New System.Drawing.Size(271, 547)
        Me.tabTools.ResumeLayout(False)
        Me.tabEssential.ResumeLayout(False)
        Me.tabEssential.PerformLayout()
        CType(Me.trbLumOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbCombinedContrast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPageContrast.ResumeLayout(False)
        Me.tabPageContrast.PerformLayout()
        Me.tabPageLight.ResumeLayout(False)
        Me.tabPageLight.PerformLayout()
        Me.pnRdSelectMode.ResumeLayout(False)
        Me.pnRdSelectMode.PerformLayout()
        CType(Me.pctPeriodicScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMeasure.ResumeLayout(False)
        Me.tabMeasure.PerformLayout()
        CType(Me.pnlHistPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlHistPre, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.tabGeometry.PerformLayout()
        Me.mnuContrast.ResumeLayout(False)
        Me.mnuContrastLocal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
