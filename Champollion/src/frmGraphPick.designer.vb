Partial Class frmGraphPick
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraphPick))
        Dim AuthorInformations1 As Champollion.modMain.authorInformations = New Champollion.modMain.authorInformations()
        Me.btnRecord = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.splMain = New System.Windows.Forms.SplitContainer()
        Me.grpExtract = New System.Windows.Forms.GroupBox()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.grpDisplay = New System.Windows.Forms.GroupBox()
        Me.chkCalculatedInk = New System.Windows.Forms.CheckBox()
        Me.chkInkTrajectory = New System.Windows.Forms.CheckBox()
        Me.chkShowInkSkeleton = New System.Windows.Forms.CheckBox()
        Me.lblTitleInnerInkColor = New System.Windows.Forms.Label()
        Me.lblTitleInkBoundaryColor = New System.Windows.Forms.Label()
        Me.lblTitleInkEdgeColor = New System.Windows.Forms.Label()
        Me.lblTitlePaperColor = New System.Windows.Forms.Label()
        Me.lblEdgeColor = New System.Windows.Forms.Label()
        Me.lblInnerColor = New System.Windows.Forms.Label()
        Me.lblBoundaryColor = New System.Windows.Forms.Label()
        Me.lblPaperColor = New System.Windows.Forms.Label()
        Me.hScrZoomRatio = New Champollion.extSlider()
        Me.rdManualZoom = New System.Windows.Forms.RadioButton()
        Me.rdAutoZoom = New System.Windows.Forms.RadioButton()
        Me.hScrInkMix = New Champollion.extSlider()
        Me.tStripMain = New System.Windows.Forms.ToolStrip()
        Me.btnGraphPick = New System.Windows.Forms.ToolStripButton()
        Me.btnGraphMemorize = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnInkErase = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuInkEraseThin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkEraseMedium = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkEraseWide = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInkFadeThin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkFadeMedium = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkFadeWide = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInkEraseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnInkReset = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuInkRestoreThin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkRestoreMedium = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkRestoreWide = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkRestoreAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnInkAdd = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuInkAddThin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkAddMedium = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkAddWide = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInkSetThin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkSetMedium = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInkSetWide = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnInkTrajectory = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCrop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUndo = New System.Windows.Forms.ToolStripButton()
        Me.btnRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSettings = New System.Windows.Forms.ToolStripButton()
        Me.tslCurrentFunction = New System.Windows.Forms.ToolStripLabel()
        Me.btnStatus = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.pnlExtractView = New Champollion.mediaView()
        Me.pnlEllipse = New System.Windows.Forms.Panel()
        Me.chkGrid = New System.Windows.Forms.CheckBox()
        Me.eslElScale = New Champollion.extSlider()
        Me.btnEllipseCancel = New System.Windows.Forms.Button()
        Me.btnEllipseValidation = New System.Windows.Forms.Button()
        Me.pctEllipse = New System.Windows.Forms.PictureBox()
        Me.eslEllipseSize = New Champollion.extSlider()
        Me.eslEllipseAspect = New Champollion.extSlider()
        Me.eslEllipseOrientation = New Champollion.extSlider()
        Me.tabInfo = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tStripInputFont = New System.Windows.Forms.ToolStrip()
        Me.btnInputUnderline = New System.Windows.Forms.ToolStripButton()
        Me.btnInputStrikethru = New System.Windows.Forms.ToolStripButton()
        Me.btnInputExponent = New System.Windows.Forms.ToolStripButton()
        Me.btnInputIndex = New System.Windows.Forms.ToolStripButton()
        Me.usrActPLace = New Champollion.usrPlace()
        Me.lblSubdivision = New System.Windows.Forms.Label()
        Me.txtActPlaceSubdivision = New System.Windows.Forms.TextBox()
        Me.usrCitySearch = New Champollion.usrDatabaseSearch()
        Me.lblUnderstoodDate = New System.Windows.Forms.Label()
        Me.lblConvertedDate = New System.Windows.Forms.Label()
        Me.rtbCopy = New System.Windows.Forms.RichTextBox()
        Me.usrPersonCoordinates = New Champollion.usrPersonCoordinates()
        Me.rtbInput = New System.Windows.Forms.RichTextBox()
        Me.btnFieldDown = New System.Windows.Forms.Button()
        Me.btnFieldUp = New System.Windows.Forms.Button()
        Me.btnFielsModify = New System.Windows.Forms.Button()
        Me.btnFieldErase = New System.Windows.Forms.Button()
        Me.btnFieldAdd = New System.Windows.Forms.Button()
        Me.lvFields = New System.Windows.Forms.ListView()
        Me.clDummy = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhTitle = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhContent = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tStripDoc = New System.Windows.Forms.ToolStrip()
        Me.btnTextLoad = New System.Windows.Forms.ToolStripButton()
        Me.btnFontSelect = New System.Windows.Forms.ToolStripButton()
        Me.btnTextBackgroundColor = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuHighlightYellow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHighlightCyan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHighlightLightGreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHighlightDeepGreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHighlightOrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHighlightPink = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHighlightRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHighlightBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHighlightCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHighlightOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnTextColor = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuSetForeColorBlack = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetForeColorRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetForeColorGreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetForeColorBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSetForeColorOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBold = New System.Windows.Forms.ToolStripButton()
        Me.btnItalic = New System.Windows.Forms.ToolStripButton()
        Me.btnUnderline = New System.Windows.Forms.ToolStripButton()
        Me.btnStrike = New System.Windows.Forms.ToolStripButton()
        Me.btnExp = New System.Windows.Forms.ToolStripButton()
        Me.btnIndex = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnJustifyLeft = New System.Windows.Forms.ToolStripButton()
        Me.btnJustifyCenter = New System.Windows.Forms.ToolStripButton()
        Me.btnJustifyRight = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmbFontName = New System.Windows.Forms.ToolStripComboBox()
        Me.cmbFontSize = New System.Windows.Forms.ToolStripComboBox()
        Me.btnSearchReplace = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.rtbNotes = New System.Windows.Forms.RichTextBox()
        Me.dlgOpenRtfText = New System.Windows.Forms.OpenFileDialog()
        Me.dlgFontSelect = New System.Windows.Forms.FontDialog()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.mnuInkTrajectory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNodeAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNodeCenter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuStrokeCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStrokeLink = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNodeUnselect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNodeErase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStrokeDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPointModify = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.grpExtract.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.grpDisplay.SuspendLayout()
        Me.tStripMain.SuspendLayout()
        Me.pnlEllipse.SuspendLayout()
        CType(Me.pctEllipse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabInfo.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tStripInputFont.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.tStripDoc.SuspendLayout()
        Me.mnuInkTrajectory.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRecord
        '
        Me.btnRecord.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRecord.Location = New System.Drawing.Point(938, 572)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(75, 23)
        Me.btnRecord.TabIndex = 1
        Me.btnRecord.Text = "Enregistrer"
        Me.btnRecord.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(8, 572)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Annuler"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'splMain
        '
        Me.splMain.Location = New System.Drawing.Point(3, 3)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.grpExtract)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.pnlEllipse)
        Me.splMain.Panel2.Controls.Add(Me.tabInfo)
        Me.splMain.Size = New System.Drawing.Size(1010, 552)
        Me.splMain.SplitterDistance = 284
        Me.splMain.SplitterWidth = 8
        Me.splMain.TabIndex = 3
        '
        'grpExtract
        '
        Me.grpExtract.Controls.Add(Me.pnlSettings)
        Me.grpExtract.Controls.Add(Me.hScrZoomRatio)
        Me.grpExtract.Controls.Add(Me.rdManualZoom)
        Me.grpExtract.Controls.Add(Me.rdAutoZoom)
        Me.grpExtract.Controls.Add(Me.hScrInkMix)
        Me.grpExtract.Controls.Add(Me.tStripMain)
        Me.grpExtract.Controls.Add(Me.pnlExtractView)
        Me.grpExtract.Location = New System.Drawing.Point(3, 3)
        Me.grpExtract.Name = "grpExtract"
        Me.grpExtract.Size = New System.Drawing.Size(1004, 278)
        Me.grpExtract.TabIndex = 0
        Me.grpExtract.TabStop = False
        Me.grpExtract.Text = "Element prélevé"
        '
        'pnlSettings
        '
        Me.pnlSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSettings.Controls.Add(Me.grpDisplay)
        Me.pnlSettings.Controls.Add(Me.lblTitleInnerInkColor)
        Me.pnlSettings.Controls.Add(Me.lblTitleInkBoundaryColor)
        Me.pnlSettings.Controls.Add(Me.lblTitleInkEdgeColor)
        Me.pnlSettings.Controls.Add(Me.lblTitlePaperColor)
        Me.pnlSettings.Controls.Add(Me.lblEdgeColor)
        Me.pnlSettings.Controls.Add(Me.lblInnerColor)
        Me.pnlSettings.Controls.Add(Me.lblBoundaryColor)
        Me.pnlSettings.Controls.Add(Me.lblPaperColor)
        Me.pnlSettings.Location = New System.Drawing.Point(436, 97)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(347, 211)
        Me.pnlSettings.TabIndex = 25
        Me.pnlSettings.Visible = False
        '
        'grpDisplay
        '
        Me.grpDisplay.Controls.Add(Me.chkCalculatedInk)
        Me.grpDisplay.Controls.Add(Me.chkInkTrajectory)
        Me.grpDisplay.Controls.Add(Me.chkShowInkSkeleton)
        Me.grpDisplay.Location = New System.Drawing.Point(200, 3)
        Me.grpDisplay.Name = "grpDisplay"
        Me.grpDisplay.Size = New System.Drawing.Size(138, 86)
        Me.grpDisplay.TabIndex = 27
        Me.grpDisplay.TabStop = False
        Me.grpDisplay.Text = "Afficher"
        '
        'chkCalculatedInk
        '
        Me.chkCalculatedInk.AutoSize = True
        Me.chkCalculatedInk.Checked = True
        Me.chkCalculatedInk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCalculatedInk.Location = New System.Drawing.Point(6, 17)
        Me.chkCalculatedInk.Name = "chkCalculatedInk"
        Me.chkCalculatedInk.Size = New System.Drawing.Size(99, 17)
        Me.chkCalculatedInk.TabIndex = 8
        Me.chkCalculatedInk.Text = "Encre détectée"
        Me.chkCalculatedInk.UseVisualStyleBackColor = True
        '
        'chkInkTrajectory
        '
        Me.chkInkTrajectory.AutoSize = True
        Me.chkInkTrajectory.Enabled = False
        Me.chkInkTrajectory.Location = New System.Drawing.Point(6, 40)
        Me.chkInkTrajectory.Name = "chkInkTrajectory"
        Me.chkInkTrajectory.Size = New System.Drawing.Size(109, 17)
        Me.chkInkTrajectory.TabIndex = 9
        Me.chkInkTrajectory.Text = "Tracé reconstitué"
        Me.chkInkTrajectory.UseVisualStyleBackColor = True
        '
        'chkShowInkSkeleton
        '
        Me.chkShowInkSkeleton.AutoSize = True
        Me.chkShowInkSkeleton.Enabled = False
        Me.chkShowInkSkeleton.Location = New System.Drawing.Point(6, 63)
        Me.chkShowInkSkeleton.Name = "chkShowInkSkeleton"
        Me.chkShowInkSkeleton.Size = New System.Drawing.Size(76, 17)
        Me.chkShowInkSkeleton.TabIndex = 26
        Me.chkShowInkSkeleton.Text = "Trajectoire"
        Me.chkShowInkSkeleton.UseVisualStyleBackColor = True
        Me.chkShowInkSkeleton.Visible = False
        '
        'lblTitleInnerInkColor
        '
        Me.lblTitleInnerInkColor.AutoSize = True
        Me.lblTitleInnerInkColor.Location = New System.Drawing.Point(74, 96)
        Me.lblTitleInnerInkColor.Name = "lblTitleInnerInkColor"
        Me.lblTitleInnerInkColor.Size = New System.Drawing.Size(66, 13)
        Me.lblTitleInnerInkColor.TabIndex = 7
        Me.lblTitleInnerInkColor.Text = "Pleine encre"
        '
        'lblTitleInkBoundaryColor
        '
        Me.lblTitleInkBoundaryColor.AutoSize = True
        Me.lblTitleInkBoundaryColor.Location = New System.Drawing.Point(74, 66)
        Me.lblTitleInkBoundaryColor.Name = "lblTitleInkBoundaryColor"
        Me.lblTitleInkBoundaryColor.Size = New System.Drawing.Size(78, 13)
        Me.lblTitleInkBoundaryColor.TabIndex = 6
        Me.lblTitleInkBoundaryColor.Text = "Bord de l'encre"
        '
        'lblTitleInkEdgeColor
        '
        Me.lblTitleInkEdgeColor.AutoSize = True
        Me.lblTitleInkEdgeColor.Location = New System.Drawing.Point(74, 36)
        Me.lblTitleInkEdgeColor.Name = "lblTitleInkEdgeColor"
        Me.lblTitleInkEdgeColor.Size = New System.Drawing.Size(83, 13)
        Me.lblTitleInkEdgeColor.TabIndex = 5
        Me.lblTitleInkEdgeColor.Text = "Limite de l'encre"
        '
        'lblTitlePaperColor
        '
        Me.lblTitlePaperColor.AutoSize = True
        Me.lblTitlePaperColor.Location = New System.Drawing.Point(74, 6)
        Me.lblTitlePaperColor.Name = "lblTitlePaperColor"
        Me.lblTitlePaperColor.Size = New System.Drawing.Size(96, 13)
        Me.lblTitlePaperColor.TabIndex = 4
        Me.lblTitlePaperColor.Text = "Couleur du support"
        '
        'lblEdgeColor
        '
        Me.lblEdgeColor.BackColor = System.Drawing.Color.White
        Me.lblEdgeColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEdgeColor.Location = New System.Drawing.Point(3, 65)
        Me.lblEdgeColor.Name = "lblEdgeColor"
        Me.lblEdgeColor.Size = New System.Drawing.Size(65, 26)
        Me.lblEdgeColor.TabIndex = 3
        '
        'lblInnerColor
        '
        Me.lblInnerColor.BackColor = System.Drawing.Color.White
        Me.lblInnerColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInnerColor.Location = New System.Drawing.Point(3, 95)
        Me.lblInnerColor.Name = "lblInnerColor"
        Me.lblInnerColor.Size = New System.Drawing.Size(65, 26)
        Me.lblInnerColor.TabIndex = 2
        '
        'lblBoundaryColor
        '
        Me.lblBoundaryColor.BackColor = System.Drawing.Color.White
        Me.lblBoundaryColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBoundaryColor.Location = New System.Drawing.Point(3, 35)
        Me.lblBoundaryColor.Name = "lblBoundaryColor"
        Me.lblBoundaryColor.Size = New System.Drawing.Size(65, 26)
        Me.lblBoundaryColor.TabIndex = 1
        '
        'lblPaperColor
        '
        Me.lblPaperColor.BackColor = System.Drawing.Color.White
        Me.lblPaperColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPaperColor.Location = New System.Drawing.Point(3, 5)
        Me.lblPaperColor.Name = "lblPaperColor"
        Me.lblPaperColor.Size = New System.Drawing.Size(65, 26)
        Me.lblPaperColor.TabIndex = 0
        '
        'hScrZoomRatio
        '
        Me.hScrZoomRatio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hScrZoomRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hScrZoomRatio.decimalPoint = 0
        Me.hScrZoomRatio.displayMode = 1
        Me.hScrZoomRatio.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.hScrZoomRatio.Location = New System.Drawing.Point(745, 230)
        Me.hScrZoomRatio.maximum = 1000
        Me.hScrZoomRatio.minimum = 4
        Me.hScrZoomRatio.Name = "hScrZoomRatio"
        Me.hScrZoomRatio.pText = "Zoom image"
        Me.hScrZoomRatio.ResetByClick = True
        Me.hScrZoomRatio.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.hScrZoomRatio.Size = New System.Drawing.Size(251, 42)
        Me.hScrZoomRatio.smallChange = 5
        Me.hScrZoomRatio.TabIndex = 20
        Me.hScrZoomRatio.tickFrequency = 4
        Me.hScrZoomRatio.tickStyle = 1
        Me.hScrZoomRatio.value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.hScrZoomRatio.Visible = False
        '
        'rdManualZoom
        '
        Me.rdManualZoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdManualZoom.AutoSize = True
        Me.rdManualZoom.Location = New System.Drawing.Point(271, 255)
        Me.rdManualZoom.Name = "rdManualZoom"
        Me.rdManualZoom.Size = New System.Drawing.Size(89, 17)
        Me.rdManualZoom.TabIndex = 24
        Me.rdManualZoom.Text = "Zoom manuel"
        Me.rdManualZoom.UseVisualStyleBackColor = True
        Me.rdManualZoom.Visible = False
        '
        'rdAutoZoom
        '
        Me.rdAutoZoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdAutoZoom.AutoSize = True
        Me.rdAutoZoom.Checked = True
        Me.rdAutoZoom.Location = New System.Drawing.Point(271, 232)
        Me.rdAutoZoom.Name = "rdAutoZoom"
        Me.rdAutoZoom.Size = New System.Drawing.Size(113, 17)
        Me.rdAutoZoom.TabIndex = 23
        Me.rdAutoZoom.TabStop = True
        Me.rdAutoZoom.Text = "Zoom automatique"
        Me.rdAutoZoom.UseVisualStyleBackColor = True
        Me.rdAutoZoom.Visible = False
        '
        'hScrInkMix
        '
        Me.hScrInkMix.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.hScrInkMix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hScrInkMix.decimalPoint = 0
        Me.hScrInkMix.displayMode = 1
        Me.hScrInkMix.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.hScrInkMix.Location = New System.Drawing.Point(6, 230)
        Me.hScrInkMix.maximum = 100
        Me.hScrInkMix.minimum = 0
        Me.hScrInkMix.Name = "hScrInkMix"
        Me.hScrInkMix.pText = "Image                                      Encre"
        Me.hScrInkMix.ResetByClick = True
        Me.hScrInkMix.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.hScrInkMix.Size = New System.Drawing.Size(251, 42)
        Me.hScrInkMix.smallChange = 5
        Me.hScrInkMix.TabIndex = 22
        Me.hScrInkMix.tickFrequency = 4
        Me.hScrInkMix.tickStyle = 1
        Me.hScrInkMix.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.hScrInkMix.Visible = False
        '
        'tStripMain
        '
        Me.tStripMain.AutoSize = False
        Me.tStripMain.BackColor = System.Drawing.Color.White
        Me.tStripMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripMain.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGraphPick, Me.btnGraphMemorize, Me.ToolStripSeparator1, Me.btnInkErase, Me.btnInkReset, Me.btnInkAdd, Me.btnInkTrajectory, Me.ToolStripSeparator3, Me.btnCrop, Me.ToolStripSeparator6, Me.btnUndo, Me.btnRedo, Me.ToolStripSeparator4, Me.btnSettings, Me.tslCurrentFunction, Me.btnStatus, Me.btnHelp, Me.ToolStripButton1})
        Me.tStripMain.Location = New System.Drawing.Point(3, 16)
        Me.tStripMain.Name = "tStripMain"
        Me.tStripMain.Size = New System.Drawing.Size(998, 55)
        Me.tStripMain.TabIndex = 21
        Me.tStripMain.Text = "Imprimer..."
        '
        'btnGraphPick
        '
        Me.btnGraphPick.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGraphPick.Image = My.Resources.Resources.grp_image_pickzone
        Me.btnGraphPick.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGraphPick.Name = "btnGraphPick"
        Me.btnGraphPick.Size = New System.Drawing.Size(52, 52)
        Me.btnGraphPick.Text = "Prélever une zone"
        Me.btnGraphPick.ToolTipText = "Sélectionner une zone"
        '
        'btnGraphMemorize
        '
        Me.btnGraphMemorize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGraphMemorize.Enabled = False
        Me.btnGraphMemorize.Image = My.Resources.Resources.grp_graphPick
        Me.btnGraphMemorize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGraphMemorize.Name = "btnGraphMemorize"
        Me.btnGraphMemorize.Size = New System.Drawing.Size(52, 52)
        Me.btnGraphMemorize.Text = "Voir l'extrait prélevé"
        Me.btnGraphMemorize.ToolTipText = "Mémoriser la zone sélectionnée"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 55)
        '
        'btnInkErase
        '
        Me.btnInkErase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInkErase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInkEraseThin, Me.mnuInkEraseMedium, Me.mnuInkEraseWide, Me.ToolStripSeparator2, Me.mnuInkFadeThin, Me.mnuInkFadeMedium, Me.mnuInkFadeWide, Me.ToolStripSeparator7, Me.mnuInkEraseAll})
        Me.btnInkErase.Enabled = False
        Me.btnInkErase.Image = My.Resources.Resources.grp_inkerase
        Me.btnInkErase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInkErase.Name = "btnInkErase"
        Me.btnInkErase.Size = New System.Drawing.Size(61, 52)
        Me.btnInkErase.Text = "Eliminer des parties d'encre"
        '
        'mnuInkEraseThin
        '
        Me.mnuInkEraseThin.Image = My.Resources.Resources.grp_inkerase1Point
        Me.mnuInkEraseThin.Name = "mnuInkEraseThin"
        Me.mnuInkEraseThin.Size = New System.Drawing.Size(213, 22)
        Me.mnuInkEraseThin.Text = "Effacer - Pinceau fin"
        '
        'mnuInkEraseMedium
        '
        Me.mnuInkEraseMedium.Image = My.Resources.Resources.grp_inkerase2Points
        Me.mnuInkEraseMedium.Name = "mnuInkEraseMedium"
        Me.mnuInkEraseMedium.Size = New System.Drawing.Size(213, 22)
        Me.mnuInkEraseMedium.Text = "Effacer - Pinceau moyen"
        '
        'mnuInkEraseWide
        '
        Me.mnuInkEraseWide.Image = My.Resources.Resources.grp_inkerase3Points
        Me.mnuInkEraseWide.Name = "mnuInkEraseWide"
        Me.mnuInkEraseWide.Size = New System.Drawing.Size(213, 22)
        Me.mnuInkEraseWide.Text = "Effacer - Pinceau épais"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(210, 6)
        '
        'mnuInkFadeThin
        '
        Me.mnuInkFadeThin.Image = My.Resources.Resources.grp_inkFade1Point
        Me.mnuInkFadeThin.Name = "mnuInkFadeThin"
        Me.mnuInkFadeThin.Size = New System.Drawing.Size(213, 22)
        Me.mnuInkFadeThin.Text = "Atténuer - Pinceau fin"
        '
        'mnuInkFadeMedium
        '
        Me.mnuInkFadeMedium.Image = My.Resources.Resources.grp_inkFade2Points
        Me.mnuInkFadeMedium.Name = "mnuInkFadeMedium"
        Me.mnuInkFadeMedium.Size = New System.Drawing.Size(213, 22)
        Me.mnuInkFadeMedium.Text = "Atténuer - Pinceau moyen"
        '
        'mnuInkFadeWide
        '
        Me.mnuInkFadeWide.Image = My.Resources.Resources.grp_inkFade3Points
        Me.mnuInkFadeWide.Name = "mnuInkFadeWide"
        Me.mnuInkFadeWide.Size = New System.Drawing.Size(213, 22)
        Me.mnuInkFadeWide.Text = "Atténuer - Pinceau épais"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(210, 6)
        '
        'mnuInkEraseAll
        '
        Me.mnuInkEraseAll.Image = My.Resources.Resources.grp_InkEraseAll
        Me.mnuInkEraseAll.Name = "mnuInkEraseAll"
        Me.mnuInkEraseAll.Size = New System.Drawing.Size(213, 22)
        Me.mnuInkEraseAll.Text = "Tout effacer"
        '
        'btnInkReset
        '
        Me.btnInkReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInkReset.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInkRestoreThin, Me.mnuInkRestoreMedium, Me.mnuInkRestoreWide, Me.mnuInkRestoreAll})
        Me.btnInkReset.Enabled = False
        Me.btnInkReset.Image = My.Resources.Resources.grp_inkReset
        Me.btnInkReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInkReset.Name = "btnInkReset"
        Me.btnInkReset.Size = New System.Drawing.Size(61, 52)
        Me.btnInkReset.Text = "Restaurer l'échantillon initial"
        '
        'mnuInkRestoreThin
        '
        Me.mnuInkRestoreThin.Image = My.Resources.Resources.grp_line_width_1
        Me.mnuInkRestoreThin.Name = "mnuInkRestoreThin"
        Me.mnuInkRestoreThin.Size = New System.Drawing.Size(156, 22)
        Me.mnuInkRestoreThin.Text = "Pinceau fin"
        '
        'mnuInkRestoreMedium
        '
        Me.mnuInkRestoreMedium.Image = My.Resources.Resources.grp_line_width_2
        Me.mnuInkRestoreMedium.Name = "mnuInkRestoreMedium"
        Me.mnuInkRestoreMedium.Size = New System.Drawing.Size(156, 22)
        Me.mnuInkRestoreMedium.Text = "Pinceau moyen"
        '
        'mnuInkRestoreWide
        '
        Me.mnuInkRestoreWide.Image = My.Resources.Resources.grp_line_width_3
        Me.mnuInkRestoreWide.Name = "mnuInkRestoreWide"
        Me.mnuInkRestoreWide.Size = New System.Drawing.Size(156, 22)
        Me.mnuInkRestoreWide.Text = "Pinceau large"
        '
        'mnuInkRestoreAll
        '
        Me.mnuInkRestoreAll.Image = My.Resources.Resources.grp_inkReset
        Me.mnuInkRestoreAll.Name = "mnuInkRestoreAll"
        Me.mnuInkRestoreAll.Size = New System.Drawing.Size(156, 22)
        Me.mnuInkRestoreAll.Text = "Tout restaurer"
        '
        'btnInkAdd
        '
        Me.btnInkAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInkAdd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInkAddThin, Me.mnuInkAddMedium, Me.mnuInkAddWide, Me.ToolStripSeparator5, Me.mnuInkSetThin, Me.mnuInkSetMedium, Me.mnuInkSetWide})
        Me.btnInkAdd.Enabled = False
        Me.btnInkAdd.Image = My.Resources.Resources.grp_inkAdd
        Me.btnInkAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInkAdd.Name = "btnInkAdd"
        Me.btnInkAdd.Size = New System.Drawing.Size(61, 52)
        Me.btnInkAdd.Text = "Ajouter de l'encre"
        '
        'mnuInkAddThin
        '
        Me.mnuInkAddThin.Image = My.Resources.Resources.grp_inkRefillThin
        Me.mnuInkAddThin.Name = "mnuInkAddThin"
        Me.mnuInkAddThin.Size = New System.Drawing.Size(222, 22)
        Me.mnuInkAddThin.Text = "Retouches - Pinceau fin"
        '
        'mnuInkAddMedium
        '
        Me.mnuInkAddMedium.Image = My.Resources.Resources.grp_inkRefillMedium
        Me.mnuInkAddMedium.Name = "mnuInkAddMedium"
        Me.mnuInkAddMedium.Size = New System.Drawing.Size(222, 22)
        Me.mnuInkAddMedium.Text = "Retouches - Pinceau moyen"
        '
        'mnuInkAddWide
        '
        Me.mnuInkAddWide.Image = My.Resources.Resources.grp_inkRefillWide
        Me.mnuInkAddWide.Name = "mnuInkAddWide"
        Me.mnuInkAddWide.Size = New System.Drawing.Size(222, 22)
        Me.mnuInkAddWide.Text = "Retouches - Pinceau épais"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(219, 6)
        '
        'mnuInkSetThin
        '
        Me.mnuInkSetThin.Image = My.Resources.Resources.grp_inkAdd
        Me.mnuInkSetThin.Name = "mnuInkSetThin"
        Me.mnuInkSetThin.Size = New System.Drawing.Size(222, 22)
        Me.mnuInkSetThin.Text = "Tracé - Pinceau fin"
        '
        'mnuInkSetMedium
        '
        Me.mnuInkSetMedium.Image = My.Resources.Resources.grp_inkAdd
        Me.mnuInkSetMedium.Name = "mnuInkSetMedium"
        Me.mnuInkSetMedium.Size = New System.Drawing.Size(222, 22)
        Me.mnuInkSetMedium.Text = "Tracé - Pinceau moyen"
        '
        'mnuInkSetWide
        '
        Me.mnuInkSetWide.Image = My.Resources.Resources.grp_inkAddMedium
        Me.mnuInkSetWide.Name = "mnuInkSetWide"
        Me.mnuInkSetWide.Size = New System.Drawing.Size(222, 22)
        Me.mnuInkSetWide.Text = "Tracé - Pinceau épais"
        '
        'btnInkTrajectory
        '
        Me.btnInkTrajectory.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInkTrajectory.Enabled = False
        Me.btnInkTrajectory.Image = My.Resources.Resources.grp_InkTrajectory
        Me.btnInkTrajectory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInkTrajectory.Name = "btnInkTrajectory"
        Me.btnInkTrajectory.Size = New System.Drawing.Size(52, 52)
        Me.btnInkTrajectory.Text = "Définir le tracé de l'encre"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 55)
        '
        'btnCrop
        '
        Me.btnCrop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCrop.Enabled = False
        Me.btnCrop.Image = My.Resources.Resources.grp_inkReframe
        Me.btnCrop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCrop.Name = "btnCrop"
        Me.btnCrop.Size = New System.Drawing.Size(52, 52)
        Me.btnCrop.Text = "Recadrer"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 55)
        '
        'btnUndo
        '
        Me.btnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUndo.Enabled = False
        Me.btnUndo.Image = My.Resources.Resources.grp_inkUndo
        Me.btnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(52, 52)
        Me.btnUndo.Text = "Annuler"
        '
        'btnRedo
        '
        Me.btnRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRedo.Enabled = False
        Me.btnRedo.Image = My.Resources.Resources.grp_inkRedo
        Me.btnRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Size = New System.Drawing.Size(52, 52)
        Me.btnRedo.Text = "Refaire"
        Me.btnRedo.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 55)
        '
        'btnSettings
        '
        Me.btnSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSettings.Image = My.Resources.Resources.grp_settings_manage
        Me.btnSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(52, 52)
        Me.btnSettings.Text = "Réglages"
        '
        'tslCurrentFunction
        '
        Me.tslCurrentFunction.Name = "tslCurrentFunction"
        Me.tslCurrentFunction.Size = New System.Drawing.Size(146, 52)
        Me.tslCurrentFunction.Text = "Pas de fonction graphique"
        '
        'btnStatus
        '
        Me.btnStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStatus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStatus.Name = "btnStatus"
        Me.btnStatus.Size = New System.Drawing.Size(23, 52)
        Me.btnStatus.Text = "Pas de fonction graphique"
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = My.Resources.Resources.grp_Help
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp.Text = "Aide"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(52, 52)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'pnlExtractView
        '
        Me.pnlExtractView.HideScrollBars = False
        Me.pnlExtractView.Location = New System.Drawing.Point(3, 74)
        Me.pnlExtractView.Name = "pnlExtractView"
        Me.pnlExtractView.SingleCoordinates = False
        Me.pnlExtractView.Size = New System.Drawing.Size(731, 89)
        Me.pnlExtractView.TabIndex = 0
        '
        'pnlEllipse
        '
        Me.pnlEllipse.Controls.Add(Me.chkGrid)
        Me.pnlEllipse.Controls.Add(Me.eslElScale)
        Me.pnlEllipse.Controls.Add(Me.btnEllipseCancel)
        Me.pnlEllipse.Controls.Add(Me.btnEllipseValidation)
        Me.pnlEllipse.Controls.Add(Me.pctEllipse)
        Me.pnlEllipse.Controls.Add(Me.eslEllipseSize)
        Me.pnlEllipse.Controls.Add(Me.eslEllipseAspect)
        Me.pnlEllipse.Controls.Add(Me.eslEllipseOrientation)
        Me.pnlEllipse.Location = New System.Drawing.Point(470, 3)
        Me.pnlEllipse.Name = "pnlEllipse"
        Me.pnlEllipse.Size = New System.Drawing.Size(533, 250)
        Me.pnlEllipse.TabIndex = 1
        Me.pnlEllipse.Visible = False
        '
        'chkGrid
        '
        Me.chkGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkGrid.AutoSize = True
        Me.chkGrid.Location = New System.Drawing.Point(5, 182)
        Me.chkGrid.Name = "chkGrid"
        Me.chkGrid.Size = New System.Drawing.Size(49, 17)
        Me.chkGrid.TabIndex = 30
        Me.chkGrid.Text = "Grille"
        Me.chkGrid.UseVisualStyleBackColor = True
        '
        'eslElScale
        '
        Me.eslElScale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.eslElScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslElScale.decimalPoint = 0
        Me.eslElScale.displayMode = 1
        Me.eslElScale.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslElScale.Location = New System.Drawing.Point(5, 205)
        Me.eslElScale.maximum = 100
        Me.eslElScale.minimum = 5
        Me.eslElScale.Name = "eslElScale"
        Me.eslElScale.pText = "Echelle"
        Me.eslElScale.ResetByClick = True
        Me.eslElScale.ResetValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.eslElScale.Size = New System.Drawing.Size(243, 42)
        Me.eslElScale.smallChange = 1
        Me.eslElScale.TabIndex = 29
        Me.eslElScale.tickFrequency = 4
        Me.eslElScale.tickStyle = 1
        Me.eslElScale.value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'btnEllipseCancel
        '
        Me.btnEllipseCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEllipseCancel.Location = New System.Drawing.Point(254, 224)
        Me.btnEllipseCancel.Name = "btnEllipseCancel"
        Me.btnEllipseCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnEllipseCancel.TabIndex = 28
        Me.btnEllipseCancel.Text = "Annuler"
        Me.btnEllipseCancel.UseVisualStyleBackColor = True
        '
        'btnEllipseValidation
        '
        Me.btnEllipseValidation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEllipseValidation.Location = New System.Drawing.Point(335, 224)
        Me.btnEllipseValidation.Name = "btnEllipseValidation"
        Me.btnEllipseValidation.Size = New System.Drawing.Size(75, 23)
        Me.btnEllipseValidation.TabIndex = 27
        Me.btnEllipseValidation.Text = "Valider"
        Me.btnEllipseValidation.UseVisualStyleBackColor = True
        '
        'pctEllipse
        '
        Me.pctEllipse.BackColor = System.Drawing.Color.Black
        Me.pctEllipse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctEllipse.Location = New System.Drawing.Point(252, 0)
        Me.pctEllipse.Name = "pctEllipse"
        Me.pctEllipse.Size = New System.Drawing.Size(243, 208)
        Me.pctEllipse.TabIndex = 26
        Me.pctEllipse.TabStop = False
        '
        'eslEllipseSize
        '
        Me.eslEllipseSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslEllipseSize.decimalPoint = 0
        Me.eslEllipseSize.displayMode = 1
        Me.eslEllipseSize.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslEllipseSize.Location = New System.Drawing.Point(5, 99)
        Me.eslEllipseSize.maximum = 20
        Me.eslEllipseSize.minimum = 1
        Me.eslEllipseSize.Name = "eslEllipseSize"
        Me.eslEllipseSize.pText = "Taille"
        Me.eslEllipseSize.ResetByClick = True
        Me.eslEllipseSize.ResetValue = New Decimal(New Integer() {3, 0, 0, 0})
        Me.eslEllipseSize.Size = New System.Drawing.Size(243, 42)
        Me.eslEllipseSize.smallChange = 1
        Me.eslEllipseSize.TabIndex = 25
        Me.eslEllipseSize.tickFrequency = 4
        Me.eslEllipseSize.tickStyle = 1
        Me.eslEllipseSize.value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'eslEllipseAspect
        '
        Me.eslEllipseAspect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslEllipseAspect.decimalPoint = 0
        Me.eslEllipseAspect.displayMode = 1
        Me.eslEllipseAspect.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslEllipseAspect.Location = New System.Drawing.Point(3, 51)
        Me.eslEllipseAspect.maximum = 50
        Me.eslEllipseAspect.minimum = -50
        Me.eslEllipseAspect.Name = "eslEllipseAspect"
        Me.eslEllipseAspect.pText = "Proportion"
        Me.eslEllipseAspect.ResetByClick = True
        Me.eslEllipseAspect.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslEllipseAspect.Size = New System.Drawing.Size(243, 42)
        Me.eslEllipseAspect.smallChange = 5
        Me.eslEllipseAspect.TabIndex = 24
        Me.eslEllipseAspect.tickFrequency = 4
        Me.eslEllipseAspect.tickStyle = 1
        Me.eslEllipseAspect.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'eslEllipseOrientation
        '
        Me.eslEllipseOrientation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslEllipseOrientation.decimalPoint = 0
        Me.eslEllipseOrientation.displayMode = 1
        Me.eslEllipseOrientation.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslEllipseOrientation.Location = New System.Drawing.Point(3, 3)
        Me.eslEllipseOrientation.maximum = 90
        Me.eslEllipseOrientation.minimum = -90
        Me.eslEllipseOrientation.Name = "eslEllipseOrientation"
        Me.eslEllipseOrientation.pText = "Orientation"
        Me.eslEllipseOrientation.ResetByClick = True
        Me.eslEllipseOrientation.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslEllipseOrientation.Size = New System.Drawing.Size(243, 42)
        Me.eslEllipseOrientation.smallChange = 5
        Me.eslEllipseOrientation.TabIndex = 23
        Me.eslEllipseOrientation.tickFrequency = 4
        Me.eslEllipseOrientation.tickStyle = 1
        Me.eslEllipseOrientation.value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tabInfo
        '
        Me.tabInfo.Controls.Add(Me.TabPage1)
        Me.tabInfo.Controls.Add(Me.TabPage2)
        Me.tabInfo.Location = New System.Drawing.Point(6, 3)
        Me.tabInfo.Name = "tabInfo"
        Me.tabInfo.SelectedIndex = 0
        Me.tabInfo.Size = New System.Drawing.Size(742, 314)
        Me.tabInfo.TabIndex = 0
        Me.tabInfo.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tStripInputFont)
        Me.TabPage1.Controls.Add(Me.usrActPLace)
        Me.TabPage1.Controls.Add(Me.lblSubdivision)
        Me.TabPage1.Controls.Add(Me.txtActPlaceSubdivision)
        Me.TabPage1.Controls.Add(Me.usrCitySearch)
        Me.TabPage1.Controls.Add(Me.lblUnderstoodDate)
        Me.TabPage1.Controls.Add(Me.lblConvertedDate)
        Me.TabPage1.Controls.Add(Me.rtbCopy)
        Me.TabPage1.Controls.Add(Me.usrPersonCoordinates)
        Me.TabPage1.Controls.Add(Me.rtbInput)
        Me.TabPage1.Controls.Add(Me.btnFieldDown)
        Me.TabPage1.Controls.Add(Me.btnFieldUp)
        Me.TabPage1.Controls.Add(Me.btnFielsModify)
        Me.TabPage1.Controls.Add(Me.btnFieldErase)
        Me.TabPage1.Controls.Add(Me.btnFieldAdd)
        Me.TabPage1.Controls.Add(Me.lvFields)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(734, 288)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Transcriptions"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tStripInputFont
        '
        Me.tStripInputFont.AutoSize = False
        Me.tStripInputFont.BackColor = System.Drawing.Color.White
        Me.tStripInputFont.Dock = System.Windows.Forms.DockStyle.None
        Me.tStripInputFont.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripInputFont.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripInputFont.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnInputUnderline, Me.btnInputStrikethru, Me.btnInputExponent, Me.btnInputIndex})
        Me.tStripInputFont.Location = New System.Drawing.Point(296, 92)
        Me.tStripInputFont.Name = "tStripInputFont"
        Me.tStripInputFont.Size = New System.Drawing.Size(247, 55)
        Me.tStripInputFont.TabIndex = 29
        Me.tStripInputFont.Text = "Imprimer..."
        Me.tStripInputFont.Visible = False
        '
        'btnInputUnderline
        '
        Me.btnInputUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInputUnderline.Image = My.Resources.Resources.grp_text_underlined
        Me.btnInputUnderline.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnInputUnderline.Name = "btnInputUnderline"
        Me.btnInputUnderline.Size = New System.Drawing.Size(52, 52)
        Me.btnInputUnderline.Text = "Souligné"
        '
        'btnInputStrikethru
        '
        Me.btnInputStrikethru.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInputStrikethru.Image = My.Resources.Resources.grp_text_strike
        Me.btnInputStrikethru.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnInputStrikethru.Name = "btnInputStrikethru"
        Me.btnInputStrikethru.Size = New System.Drawing.Size(52, 52)
        Me.btnInputStrikethru.Text = "Barré"
        '
        'btnInputExponent
        '
        Me.btnInputExponent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInputExponent.Image = My.Resources.Resources.grp_text_exponent
        Me.btnInputExponent.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnInputExponent.Name = "btnInputExponent"
        Me.btnInputExponent.Size = New System.Drawing.Size(52, 52)
        Me.btnInputExponent.Text = "Mettre en exposant"
        '
        'btnInputIndex
        '
        Me.btnInputIndex.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInputIndex.Image = My.Resources.Resources.grp_text_index
        Me.btnInputIndex.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnInputIndex.Name = "btnInputIndex"
        Me.btnInputIndex.Size = New System.Drawing.Size(52, 52)
        Me.btnInputIndex.Text = "Mettre en index"
        '
        'usrActPLace
        '
        Me.usrActPLace.Location = New System.Drawing.Point(180, 110)
        Me.usrActPLace.Name = "usrActPLace"
        Me.usrActPLace.Size = New System.Drawing.Size(484, 203)
        Me.usrActPLace.TabIndex = 37
        Me.usrActPLace.Visible = False
        '
        'lblSubdivision
        '
        Me.lblSubdivision.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubdivision.AutoSize = True
        Me.lblSubdivision.Location = New System.Drawing.Point(393, 53)
        Me.lblSubdivision.Name = "lblSubdivision"
        Me.lblSubdivision.Size = New System.Drawing.Size(61, 13)
        Me.lblSubdivision.TabIndex = 36
        Me.lblSubdivision.Text = "Subdivision"
        Me.lblSubdivision.Visible = False
        '
        'txtActPlaceSubdivision
        '
        Me.txtActPlaceSubdivision.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtActPlaceSubdivision.Location = New System.Drawing.Point(396, 70)
        Me.txtActPlaceSubdivision.Name = "txtActPlaceSubdivision"
        Me.txtActPlaceSubdivision.Size = New System.Drawing.Size(213, 20)
        Me.txtActPlaceSubdivision.TabIndex = 35
        Me.txtActPlaceSubdivision.Visible = False
        '
        'usrCitySearch
        '
        Me.usrCitySearch.Location = New System.Drawing.Point(54, 53)
        Me.usrCitySearch.Name = "usrCitySearch"
        Me.usrCitySearch.Size = New System.Drawing.Size(462, 150)
        Me.usrCitySearch.TabIndex = 34
        Me.usrCitySearch.useSearchButton = True
        Me.usrCitySearch.Visible = False
        '
        'lblUnderstoodDate
        '
        Me.lblUnderstoodDate.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblUnderstoodDate.Location = New System.Drawing.Point(351, 76)
        Me.lblUnderstoodDate.Name = "lblUnderstoodDate"
        Me.lblUnderstoodDate.Size = New System.Drawing.Size(39, 16)
        Me.lblUnderstoodDate.TabIndex = 33
        Me.lblUnderstoodDate.Text = "Label2"
        Me.lblUnderstoodDate.Visible = False
        '
        'lblConvertedDate
        '
        Me.lblConvertedDate.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblConvertedDate.Location = New System.Drawing.Point(351, 29)
        Me.lblConvertedDate.Name = "lblConvertedDate"
        Me.lblConvertedDate.Size = New System.Drawing.Size(39, 16)
        Me.lblConvertedDate.TabIndex = 32
        Me.lblConvertedDate.Text = "Label1"
        Me.lblConvertedDate.Visible = False
        '
        'rtbCopy
        '
        Me.rtbCopy.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rtbCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbCopy.Location = New System.Drawing.Point(155, 21)
        Me.rtbCopy.Name = "rtbCopy"
        Me.rtbCopy.Size = New System.Drawing.Size(160, 26)
        Me.rtbCopy.TabIndex = 31
        Me.rtbCopy.Text = ""
        Me.rtbCopy.Visible = False
        '
        'usrPersonCoordinates
        '
        Me.usrPersonCoordinates.authorInformations = AuthorInformations1
        Me.usrPersonCoordinates.isReadOnly = False
        Me.usrPersonCoordinates.Location = New System.Drawing.Point(80, 96)
        Me.usrPersonCoordinates.Name = "usrPersonCoordinates"
        Me.usrPersonCoordinates.Size = New System.Drawing.Size(509, 279)
        Me.usrPersonCoordinates.TabIndex = 30
        Me.usrPersonCoordinates.Visible = False
        '
        'rtbInput
        '
        Me.rtbInput.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.rtbInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbInput.Location = New System.Drawing.Point(354, 47)
        Me.rtbInput.Name = "rtbInput"
        Me.rtbInput.Size = New System.Drawing.Size(160, 26)
        Me.rtbInput.TabIndex = 28
        Me.rtbInput.Text = ""
        Me.rtbInput.Visible = False
        '
        'btnFieldDown
        '
        Me.btnFieldDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFieldDown.BackColor = System.Drawing.Color.White
        Me.btnFieldDown.Enabled = False
        Me.btnFieldDown.Image = My.Resources.Resources.grp_arrow_down_green
        Me.btnFieldDown.Location = New System.Drawing.Point(652, 172)
        Me.btnFieldDown.Name = "btnFieldDown"
        Me.btnFieldDown.Size = New System.Drawing.Size(56, 56)
        Me.btnFieldDown.TabIndex = 26
        Me.btnFieldDown.UseVisualStyleBackColor = False
        '
        'btnFieldUp
        '
        Me.btnFieldUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFieldUp.BackColor = System.Drawing.Color.White
        Me.btnFieldUp.Enabled = False
        Me.btnFieldUp.Image = My.Resources.Resources.grp_arrow_up_green
        Me.btnFieldUp.Location = New System.Drawing.Point(652, 54)
        Me.btnFieldUp.Name = "btnFieldUp"
        Me.btnFieldUp.Size = New System.Drawing.Size(56, 56)
        Me.btnFieldUp.TabIndex = 25
        Me.btnFieldUp.UseVisualStyleBackColor = False
        '
        'btnFielsModify
        '
        Me.btnFielsModify.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFielsModify.Enabled = False
        Me.btnFielsModify.Location = New System.Drawing.Point(633, 116)
        Me.btnFielsModify.Name = "btnFielsModify"
        Me.btnFielsModify.Size = New System.Drawing.Size(94, 50)
        Me.btnFielsModify.TabIndex = 24
        Me.btnFielsModify.Text = "Modifier le champ"
        Me.btnFielsModify.UseVisualStyleBackColor = True
        '
        'btnFieldErase
        '
        Me.btnFieldErase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFieldErase.Enabled = False
        Me.btnFieldErase.Location = New System.Drawing.Point(634, 234)
        Me.btnFieldErase.Name = "btnFieldErase"
        Me.btnFieldErase.Size = New System.Drawing.Size(94, 42)
        Me.btnFieldErase.TabIndex = 23
        Me.btnFieldErase.Text = "Effacer le champ"
        Me.btnFieldErase.UseVisualStyleBackColor = True
        '
        'btnFieldAdd
        '
        Me.btnFieldAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFieldAdd.Location = New System.Drawing.Point(634, 6)
        Me.btnFieldAdd.Name = "btnFieldAdd"
        Me.btnFieldAdd.Size = New System.Drawing.Size(94, 42)
        Me.btnFieldAdd.TabIndex = 22
        Me.btnFieldAdd.Text = "Ajouter un champ"
        Me.btnFieldAdd.UseVisualStyleBackColor = True
        '
        'lvFields
        '
        Me.lvFields.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clDummy, Me.clhTitle, Me.clhContent})
        Me.lvFields.FullRowSelect = True
        Me.lvFields.GridLines = True
        Me.lvFields.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvFields.HideSelection = False
        Me.lvFields.Location = New System.Drawing.Point(6, 6)
        Me.lvFields.Name = "lvFields"
        Me.lvFields.OwnerDraw = True
        Me.lvFields.Size = New System.Drawing.Size(622, 276)
        Me.lvFields.TabIndex = 0
        Me.lvFields.UseCompatibleStateImageBehavior = False
        Me.lvFields.View = System.Windows.Forms.View.Details
        '
        'clDummy
        '
        Me.clDummy.Width = 1
        '
        'clhTitle
        '
        Me.clhTitle.Text = "Intitulé"
        Me.clhTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhTitle.Width = 204
        '
        'clhContent
        '
        Me.clhContent.Text = "Valeur"
        Me.clhContent.Width = 408
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tStripDoc)
        Me.TabPage2.Controls.Add(Me.rtbNotes)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(734, 288)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Description"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tStripDoc
        '
        Me.tStripDoc.AutoSize = False
        Me.tStripDoc.BackColor = System.Drawing.Color.White
        Me.tStripDoc.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripDoc.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripDoc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnTextLoad, Me.btnFontSelect, Me.btnTextBackgroundColor, Me.btnTextColor, Me.btnBold, Me.btnItalic, Me.btnUnderline, Me.btnStrike, Me.btnExp, Me.btnIndex, Me.ToolStripSeparator16, Me.btnJustifyLeft, Me.btnJustifyCenter, Me.btnJustifyRight, Me.ToolStripSeparator18, Me.cmbFontName, Me.cmbFontSize, Me.btnSearchReplace, Me.ToolStripSeparator20})
        Me.tStripDoc.Location = New System.Drawing.Point(3, 3)
        Me.tStripDoc.Name = "tStripDoc"
        Me.tStripDoc.Size = New System.Drawing.Size(728, 55)
        Me.tStripDoc.TabIndex = 5
        Me.tStripDoc.Text = "Imprimer..."
        '
        'btnTextLoad
        '
        Me.btnTextLoad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextLoad.Image = My.Resources.Resources.grp_folder_out
        Me.btnTextLoad.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextLoad.Name = "btnTextLoad"
        Me.btnTextLoad.Size = New System.Drawing.Size(52, 52)
        Me.btnTextLoad.Text = "Insérer un texte"
        '
        'btnFontSelect
        '
        Me.btnFontSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFontSelect.Image = My.Resources.Resources.grp_font
        Me.btnFontSelect.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFontSelect.Name = "btnFontSelect"
        Me.btnFontSelect.Size = New System.Drawing.Size(52, 52)
        Me.btnFontSelect.Text = "Police de caractères"
        '
        'btnTextBackgroundColor
        '
        Me.btnTextBackgroundColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextBackgroundColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHighlightYellow, Me.mnuHighlightCyan, Me.mnuHighlightLightGreen, Me.mnuHighlightDeepGreen, Me.mnuHighlightOrange, Me.mnuHighlightPink, Me.mnuHighlightRed, Me.mnuHighlightBlue, Me.ToolStripSeparator37, Me.mnuHighlightCancel, Me.ToolStripSeparator38, Me.mnuHighlightOther})
        Me.btnTextBackgroundColor.Image = My.Resources.Resources.grp_text_rich_colored
        Me.btnTextBackgroundColor.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextBackgroundColor.Name = "btnTextBackgroundColor"
        Me.btnTextBackgroundColor.Size = New System.Drawing.Size(64, 52)
        Me.btnTextBackgroundColor.Text = "Surligner le texte"
        '
        'mnuHighlightYellow
        '
        Me.mnuHighlightYellow.Image = My.Resources.Resources.grp_highlight_yellow
        Me.mnuHighlightYellow.Name = "mnuHighlightYellow"
        Me.mnuHighlightYellow.Size = New System.Drawing.Size(199, 22)
        Me.mnuHighlightYellow.Text = "Jaune"
        '
        'mnuHighlightCyan
        '
        Me.mnuHighlightCyan.Image = My.Resources.Resources.grp_highlight_cyan
        Me.mnuHighlightCyan.Name = "mnuHighlightCyan"
        Me.mnuHighlightCyan.Size = New System.Drawing.Size(199, 22)
        Me.mnuHighlightCyan.Text = "Cyan"
        '
        'mnuHighlightLightGreen
        '
        Me.mnuHighlightLightGreen.Image = My.Resources.Resources.grp_highlight_lightgreen
        Me.mnuHighlightLightGreen.Name = "mnuHighlightLightGreen"
        Me.mnuHighlightLightGreen.Size = New System.Drawing.Size(199, 22)
        Me.mnuHighlightLightGreen.Text = "Vert clair"
        '
        'mnuHighlightDeepGreen
        '
        Me.mnuHighlightDeepGreen.Image = My.Resources.Resources.grp_highlight_deepgreen
        Me.mnuHighlightDeepGreen.Name = "mnuHighlightDeepGreen"
        Me.mnuHighlightDeepGreen.Size = New System.Drawing.Size(199, 22)
        Me.mnuHighlightDeepGreen.Text = "Vert foncé"
        '
        'mnuHighlightOrange
        '
        Me.mnuHighlightOrange.Image = My.Resources.Resources.grp_highlight_orange
        Me.mnuHighlightOrange.Name = "mnuHighlightOrange"
        Me.mnuHighlightOrange.Size = New System.Drawing.Size(199, 22)
        Me.mnuHighlightOrange.Text = "Orange"
        '
        'mnuHighlightPink
        '
        Me.mnuHighlightPink.Image = My.Resources.Resources.grp_highlight_pink
        Me.mnuHighlightPink.Name = "mnuHighlightPink"
        Me.mnuHighlightPink.Size = New System.Drawing.Size(199, 22)
        Me.mnuHighlightPink.Text = "Rose"
        '
        'mnuHighlightRed
        '
        Me.mnuHighlightRed.Image = My.Resources.Resources.grp_highlight_red
        Me.mnuHighlightRed.Name = "mnuHighlightRed"
        Me.mnuHighlightRed.Size = New System.Drawing.Size(199, 22)
        Me.mnuHighlightRed.Text = "Rouge"
        '
        'mnuHighlightBlue
        '
        Me.mnuHighlightBlue.Image = My.Resources.Resources.grp_highlight_blue
        Me.mnuHighlightBlue.Name = "mnuHighlightBlue"
        Me.mnuHighlightBlue.Size = New System.Drawing.Size(199, 22)
        Me.mnuHighlightBlue.Text = "Bleu"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(196, 6)
        '
        'mnuHighlightCancel
        '
        Me.mnuHighlightCancel.Name = "mnuHighlightCancel"
        Me.mnuHighlightCancel.Size = New System.Drawing.Size(199, 22)
        Me.mnuHighlightCancel.Text = "Supprimer le surlignage"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(196, 6)
        '
        'mnuHighlightOther
        '
        Me.mnuHighlightOther.Name = "mnuHighlightOther"
        Me.mnuHighlightOther.Size = New System.Drawing.Size(199, 22)
        Me.mnuHighlightOther.Text = "Autres couleurs..."
        '
        'btnTextColor
        '
        Me.btnTextColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetForeColorBlack, Me.mnuSetForeColorRed, Me.mnuSetForeColorGreen, Me.mnuSetForeColorBlue, Me.ToolStripSeparator41, Me.mnuSetForeColorOther})
        Me.btnTextColor.Image = My.Resources.Resources.grp_palette_text
        Me.btnTextColor.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextColor.Name = "btnTextColor"
        Me.btnTextColor.Size = New System.Drawing.Size(64, 52)
        Me.btnTextColor.Text = "Couleur d'écriture"
        '
        'mnuSetForeColorBlack
        '
        Me.mnuSetForeColorBlack.Image = My.Resources.Resources.grp_letter_black
        Me.mnuSetForeColorBlack.Name = "mnuSetForeColorBlack"
        Me.mnuSetForeColorBlack.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorBlack.Text = "Noir"
        '
        'mnuSetForeColorRed
        '
        Me.mnuSetForeColorRed.Image = My.Resources.Resources.grp_letter_red
        Me.mnuSetForeColorRed.Name = "mnuSetForeColorRed"
        Me.mnuSetForeColorRed.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorRed.Text = "Rouge"
        '
        'mnuSetForeColorGreen
        '
        Me.mnuSetForeColorGreen.Image = My.Resources.Resources.grp_letter_green
        Me.mnuSetForeColorGreen.Name = "mnuSetForeColorGreen"
        Me.mnuSetForeColorGreen.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorGreen.Text = "Vert"
        '
        'mnuSetForeColorBlue
        '
        Me.mnuSetForeColorBlue.Image = My.Resources.Resources.grp_letter_blue
        Me.mnuSetForeColorBlue.Name = "mnuSetForeColorBlue"
        Me.mnuSetForeColorBlue.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorBlue.Text = "Bleu"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(152, 6)
        '
        'mnuSetForeColorOther
        '
        Me.mnuSetForeColorOther.Image = My.Resources.Resources.grp_palette_text
        Me.mnuSetForeColorOther.Name = "mnuSetForeColorOther"
        Me.mnuSetForeColorOther.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorOther.Text = "Autre couleur..."
        '
        'btnBold
        '
        Me.btnBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBold.Image = My.Resources.Resources.grp_text_bold
        Me.btnBold.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnBold.Name = "btnBold"
        Me.btnBold.Size = New System.Drawing.Size(52, 52)
        Me.btnBold.Text = "Caractères gras"
        '
        'btnItalic
        '
        Me.btnItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnItalic.Image = My.Resources.Resources.grp_text_italics
        Me.btnItalic.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnItalic.Name = "btnItalic"
        Me.btnItalic.Size = New System.Drawing.Size(52, 52)
        Me.btnItalic.Text = "Italiques"
        '
        'btnUnderline
        '
        Me.btnUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUnderline.Image = My.Resources.Resources.grp_text_underlined
        Me.btnUnderline.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnUnderline.Name = "btnUnderline"
        Me.btnUnderline.Size = New System.Drawing.Size(52, 52)
        Me.btnUnderline.Text = "Souligné"
        '
        'btnStrike
        '
        Me.btnStrike.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStrike.Image = My.Resources.Resources.grp_text_strike
        Me.btnStrike.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnStrike.Name = "btnStrike"
        Me.btnStrike.Size = New System.Drawing.Size(52, 52)
        Me.btnStrike.Text = "Barré"
        '
        'btnExp
        '
        Me.btnExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExp.Image = My.Resources.Resources.grp_text_exponent
        Me.btnExp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnExp.Name = "btnExp"
        Me.btnExp.Size = New System.Drawing.Size(52, 52)
        Me.btnExp.Text = "Mettre en exposant"
        '
        'btnIndex
        '
        Me.btnIndex.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnIndex.Image = My.Resources.Resources.grp_text_index
        Me.btnIndex.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndex.Name = "btnIndex"
        Me.btnIndex.Size = New System.Drawing.Size(52, 52)
        Me.btnIndex.Text = "Mettre en index"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 55)
        '
        'btnJustifyLeft
        '
        Me.btnJustifyLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJustifyLeft.Image = My.Resources.Resources.grp_text_align_left
        Me.btnJustifyLeft.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnJustifyLeft.Name = "btnJustifyLeft"
        Me.btnJustifyLeft.Size = New System.Drawing.Size(52, 52)
        Me.btnJustifyLeft.Text = "Aligner à gauche"
        '
        'btnJustifyCenter
        '
        Me.btnJustifyCenter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJustifyCenter.Image = My.Resources.Resources.grp_text_align_center
        Me.btnJustifyCenter.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnJustifyCenter.Name = "btnJustifyCenter"
        Me.btnJustifyCenter.Size = New System.Drawing.Size(52, 52)
        Me.btnJustifyCenter.Text = "Centrer"
        '
        'btnJustifyRight
        '
        Me.btnJustifyRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJustifyRight.Image = My.Resources.Resources.grp_text_align_right
        Me.btnJustifyRight.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnJustifyRight.Name = "btnJustifyRight"
        Me.btnJustifyRight.Size = New System.Drawing.Size(52, 52)
        Me.btnJustifyRight.Text = "Aligner à droite"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 55)
        '
        'cmbFontName
        '
        Me.cmbFontName.DropDownWidth = 250
        Me.cmbFontName.Name = "cmbFontName"
        Me.cmbFontName.Size = New System.Drawing.Size(150, 23)
        Me.cmbFontName.Sorted = True
        '
        'cmbFontSize
        '
        Me.cmbFontSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "28", "32", "36", "48", "56", "72"})
        Me.cmbFontSize.Name = "cmbFontSize"
        Me.cmbFontSize.Size = New System.Drawing.Size(75, 23)
        '
        'btnSearchReplace
        '
        Me.btnSearchReplace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearchReplace.Image = My.Resources.Resources.grp_text_find
        Me.btnSearchReplace.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSearchReplace.Name = "btnSearchReplace"
        Me.btnSearchReplace.Size = New System.Drawing.Size(52, 52)
        Me.btnSearchReplace.Text = "Rechercher..."
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 39)
        '
        'rtbNotes
        '
        Me.rtbNotes.AutoWordSelection = True
        Me.rtbNotes.HideSelection = False
        Me.rtbNotes.Location = New System.Drawing.Point(6, 61)
        Me.rtbNotes.Name = "rtbNotes"
        Me.rtbNotes.Size = New System.Drawing.Size(725, 154)
        Me.rtbNotes.TabIndex = 0
        Me.rtbNotes.Text = ""
        '
        'dlgOpenRtfText
        '
        Me.dlgOpenRtfText.DefaultExt = "rtf"
        Me.dlgOpenRtfText.Filter = "Texte avec mise en forme|*.rtf|Texte brut|*.txt"
        '
        'dlgFontSelect
        '
        Me.dlgFontSelect.ShowColor = True
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Enabled = True
        '
        'mnuInkTrajectory
        '
        Me.mnuInkTrajectory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNodeAdd, Me.mnuNodeCenter, Me.ToolStripSeparator8, Me.mnuStrokeCut, Me.mnuStrokeLink, Me.ToolStripSeparator9, Me.mnuNodeUnselect, Me.ToolStripSeparator10, Me.mnuNodeErase, Me.mnuStrokeDelete, Me.ToolStripSeparator11, Me.mnuPointModify})
        Me.mnuInkTrajectory.Name = "mnuInkTrajectory"
        Me.mnuInkTrajectory.Size = New System.Drawing.Size(224, 204)
        '
        'mnuNodeAdd
        '
        Me.mnuNodeAdd.Name = "mnuNodeAdd"
        Me.mnuNodeAdd.Size = New System.Drawing.Size(223, 22)
        Me.mnuNodeAdd.Text = "Ajouter un point"
        '
        'mnuNodeCenter
        '
        Me.mnuNodeCenter.Name = "mnuNodeCenter"
        Me.mnuNodeCenter.Size = New System.Drawing.Size(223, 22)
        Me.mnuNodeCenter.Text = "Centrer le point sur l'encre"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(220, 6)
        '
        'mnuStrokeCut
        '
        Me.mnuStrokeCut.Name = "mnuStrokeCut"
        Me.mnuStrokeCut.Size = New System.Drawing.Size(223, 22)
        Me.mnuStrokeCut.Text = "Dissocier les deux points"
        '
        'mnuStrokeLink
        '
        Me.mnuStrokeLink.Name = "mnuStrokeLink"
        Me.mnuStrokeLink.Size = New System.Drawing.Size(223, 22)
        Me.mnuStrokeLink.Text = "Associer avec un autre point"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(220, 6)
        '
        'mnuNodeUnselect
        '
        Me.mnuNodeUnselect.Name = "mnuNodeUnselect"
        Me.mnuNodeUnselect.Size = New System.Drawing.Size(223, 22)
        Me.mnuNodeUnselect.Text = "Déselectionner"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(220, 6)
        '
        'mnuNodeErase
        '
        Me.mnuNodeErase.Name = "mnuNodeErase"
        Me.mnuNodeErase.Size = New System.Drawing.Size(223, 22)
        Me.mnuNodeErase.Text = "Supprimer le point"
        '
        'mnuStrokeDelete
        '
        Me.mnuStrokeDelete.Name = "mnuStrokeDelete"
        Me.mnuStrokeDelete.Size = New System.Drawing.Size(223, 22)
        Me.mnuStrokeDelete.Text = "Supprimer le tracé"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(220, 6)
        '
        'mnuPointModify
        '
        Me.mnuPointModify.Enabled = False
        Me.mnuPointModify.Name = "mnuPointModify"
        Me.mnuPointModify.Size = New System.Drawing.Size(223, 22)
        Me.mnuPointModify.Text = "Modifier le point"
        '
        'frmGraphPick
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1018, 607)
        Me.Controls.Add(Me.splMain)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRecord)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(554, 423)
        Me.Name = "frmGraphPick"
        Me.Text = "Prélever un élément graphique"
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.ResumeLayout(False)
        Me.grpExtract.ResumeLayout(False)
        Me.grpExtract.PerformLayout()
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.grpDisplay.ResumeLayout(False)
        Me.grpDisplay.PerformLayout()
        Me.tStripMain.ResumeLayout(False)
        Me.tStripMain.PerformLayout()
        Me.pnlEllipse.ResumeLayout(False)
        Me.pnlEllipse.PerformLayout()
        CType(Me.pctEllipse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabInfo.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tStripInputFont.ResumeLayout(False)
        Me.tStripInputFont.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.tStripDoc.ResumeLayout(False)
        Me.tStripDoc.PerformLayout()
        Me.mnuInkTrajectory.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
