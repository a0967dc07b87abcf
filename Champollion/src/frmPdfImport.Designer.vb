Partial Class frmPdfImport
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdfImport))
        Me.splMain = New System.Windows.Forms.SplitContainer()
        Me.usrFolders = New Champollion.usrFolders()
        Me.splSub = New System.Windows.Forms.SplitContainer()
        Me.splPDFSelect = New System.Windows.Forms.SplitContainer()
        Me.pnlWait = New System.Windows.Forms.Panel()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.barWait = New System.Windows.Forms.ProgressBar()
        Me.lvPdfList = New System.Windows.Forms.ListView()
        Me.clnFiles = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clnImageCount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clnFileCreate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clnFileSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tStripNodes = New System.Windows.Forms.ToolStrip()
        Me.btnPdfBatchRemove = New System.Windows.Forms.ToolStripButton()
        Me.btnPdfRemove = New System.Windows.Forms.ToolStripButton()
        Me.btnSelectAllNode = New System.Windows.Forms.ToolStripButton()
        Me.btnToggleNode = New System.Windows.Forms.ToolStripButton()
        Me.btnUnselectNode = New System.Windows.Forms.ToolStripButton()
        Me.btnContigousImages = New System.Windows.Forms.ToolStripButton()
        Me.btnSingleImagesToggle = New System.Windows.Forms.ToolStripButton()
        Me.trvFilesToBeExtracted = New System.Windows.Forms.TreeView()
        Me.tStripFiles = New System.Windows.Forms.ToolStrip()
        Me.btnDirectoryRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnAddDocument = New System.Windows.Forms.ToolStripButton()
        Me.btnRemoveDocument = New System.Windows.Forms.ToolStripButton()
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.btnToggle = New System.Windows.Forms.ToolStripButton()
        Me.btnUnselect = New System.Windows.Forms.ToolStripButton()
        Me.bgwProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lblJPGPreview = New System.Windows.Forms.Label()
        Me.tabPreview = New System.Windows.Forms.TabControl()
        Me.tabPDF = New System.Windows.Forms.TabPage()
        Me.navPDFPreview = New System.Windows.Forms.WebBrowser()
        Me.tabImage = New System.Windows.Forms.TabPage()
        Me.pnlMedia = New Champollion.mediaView()
        Me.pnlZoom = New System.Windows.Forms.Panel()
        Me.lblMediaName = New System.Windows.Forms.Label()
        Me.hScrZoomRatio = New Champollion.extSlider()
        Me.cmbZoom = New System.Windows.Forms.ComboBox()
        Me.rdZoomMan = New System.Windows.Forms.RadioButton()
        Me.rdAutoZoom = New System.Windows.Forms.RadioButton()
        Me.lblPDFPreview = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.pnlDestinationPath = New System.Windows.Forms.Panel()
        Me.rdRename = New System.Windows.Forms.RadioButton()
        Me.pnlWarning = New System.Windows.Forms.PictureBox()
        Me.rdDoNotOverWrite = New System.Windows.Forms.RadioButton()
        Me.rdOverWrite = New System.Windows.Forms.RadioButton()
        Me.chkKeepDestinationPath = New System.Windows.Forms.CheckBox()
        Me.lblTotalImages = New System.Windows.Forms.Label()
        Me.lblTotalDocuments = New System.Windows.Forms.Label()
        Me.btnChooseDestination = New System.Windows.Forms.Button()
        Me.txtDestinationPath = New System.Windows.Forms.TextBox()
        Me.lblDestinationPath = New System.Windows.Forms.Label()
        Me.bgwImageCount = New System.ComponentModel.BackgroundWorker()
        Me.dlgChooseDestination = New System.Windows.Forms.FolderBrowserDialog()
        Me.tmrMarker = New System.Windows.Forms.Timer(Me.components)
        Me.bgwImageExtract = New System.ComponentModel.BackgroundWorker()
        Me.pnlProgress = New System.Windows.Forms.Panel()
        Me.lblTotalTime = New System.Windows.Forms.Label()
        Me.lblRemainingTime = New System.Windows.Forms.Label()
        Me.lblEllapsedTime = New System.Windows.Forms.Label()
        Me.lblDocumentImage = New System.Windows.Forms.Label()
        Me.lblCurrentDocument = New System.Windows.Forms.Label()
        Me.btnCancelExtract = New System.Windows.Forms.Button()
        Me.lblExtractStatus = New System.Windows.Forms.Label()
        Me.pgbExtraction = New System.Windows.Forms.ProgressBar()
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.splSub, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splSub.Panel1.SuspendLayout()
        Me.splSub.Panel2.SuspendLayout()
        Me.splSub.SuspendLayout()
        CType(Me.splPDFSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splPDFSelect.Panel1.SuspendLayout()
        Me.splPDFSelect.Panel2.SuspendLayout()
        Me.splPDFSelect.SuspendLayout()
        Me.pnlWait.SuspendLayout()
        Me.tStripNodes.SuspendLayout()
        Me.tStripFiles.SuspendLayout()
        Me.tabPreview.SuspendLayout()
        Me.tabPDF.SuspendLayout()
        Me.tabImage.SuspendLayout()
        Me.pnlZoom.SuspendLayout()
        Me.pnlDestinationPath.SuspendLayout()
        CType(Me.pnlWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'splMain
        '
        Me.splMain.Location = New System.Drawing.Point(1, 1)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.usrFolders)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.splSub)
        Me.splMain.Size = New System.Drawing.Size(1071, 427)
        Me.splMain.SplitterDistance = 224
        Me.splMain.SplitterWidth = 8
        Me.splMain.TabIndex = 0
        '
        'usrFolders
        '
        Me.usrFolders.Location = New System.Drawing.Point(0, 3)
        Me.usrFolders.Name = "usrFolders"
        Me.usrFolders.Size = New System.Drawing.Size(221, 421)
        Me.usrFolders.TabIndex = 0
        '
        'splSub
        '
        Me.splSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splSub.Location = New System.Drawing.Point(0, 0)
        Me.splSub.Name = "splSub"
        '
        'splSub.Panel1
        '
        Me.splSub.Panel1.Controls.Add(Me.splPDFSelect)
        Me.splSub.Panel1.Controls.Add(Me.tStripFiles)
        '
        'splSub.Panel2
        '
        Me.splSub.Panel2.Controls.Add(Me.btnHelp)
        Me.splSub.Panel2.Controls.Add(Me.lblJPGPreview)
        Me.splSub.Panel2.Controls.Add(Me.tabPreview)
        Me.splSub.Panel2.Controls.Add(Me.lblPDFPreview)
        Me.splSub.Size = New System.Drawing.Size(839, 427)
        Me.splSub.SplitterDistance = 461
        Me.splSub.SplitterWidth = 8
        Me.splSub.TabIndex = 0
        '
        'splPDFSelect
        '
        Me.splPDFSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splPDFSelect.Location = New System.Drawing.Point(0, 55)
        Me.splPDFSelect.Name = "splPDFSelect"
        Me.splPDFSelect.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splPDFSelect.Panel1
        '
        Me.splPDFSelect.Panel1.Controls.Add(Me.pnlWait)
        Me.splPDFSelect.Panel1.Controls.Add(Me.lvPdfList)
        '
        'splPDFSelect.Panel2
        '
        Me.splPDFSelect.Panel2.Controls.Add(Me.tStripNodes)
        Me.splPDFSelect.Panel2.Controls.Add(Me.trvFilesToBeExtracted)
        Me.splPDFSelect.Size = New System.Drawing.Size(461, 372)
        Me.splPDFSelect.SplitterDistance = 152
        Me.splPDFSelect.SplitterWidth = 8
        Me.splPDFSelect.TabIndex = 14
        '
        'pnlWait
        '
        Me.pnlWait.Controls.Add(Me.lblWait)
        Me.pnlWait.Controls.Add(Me.barWait)
        Me.pnlWait.Location = New System.Drawing.Point(3, 5)
        Me.pnlWait.Name = "pnlWait"
        Me.pnlWait.Size = New System.Drawing.Size(455, 144)
        Me.pnlWait.TabIndex = 14
        Me.pnlWait.Visible = False
        '
        'lblWait
        '
        Me.lblWait.AutoSize = True
        Me.lblWait.Location = New System.Drawing.Point(11, 10)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(198, 13)
        Me.lblWait.TabIndex = 1
        Me.lblWait.Text = "Mise à jour de la liste, merci de patienter."
        '
        'barWait
        '
        Me.barWait.Location = New System.Drawing.Point(14, 60)
        Me.barWait.Name = "barWait"
        Me.barWait.Size = New System.Drawing.Size(427, 23)
        Me.barWait.TabIndex = 0
        '
        'lvPdfList
        '
        Me.lvPdfList.CheckBoxes = True
        Me.lvPdfList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnFiles, Me.clnImageCount, Me.clnFileCreate, Me.clnFileSize})
        Me.lvPdfList.FullRowSelect = True
        Me.lvPdfList.GridLines = True
        Me.lvPdfList.HideSelection = False
        Me.lvPdfList.Location = New System.Drawing.Point(3, 4)
        Me.lvPdfList.MultiSelect = False
        Me.lvPdfList.Name = "lvPdfList"
        Me.lvPdfList.Size = New System.Drawing.Size(455, 145)
        Me.lvPdfList.TabIndex = 13
        Me.lvPdfList.UseCompatibleStateImageBehavior = False
        Me.lvPdfList.View = System.Windows.Forms.View.Details
        '
        'clnFiles
        '
        Me.clnFiles.Text = "Fichiers présents"
        Me.clnFiles.Width = 183
        '
        'clnImageCount
        '
        Me.clnImageCount.Text = "Nombre d'images"
        Me.clnImageCount.Width = 99
        '
        'clnFileCreate
        '
        Me.clnFileCreate.Text = "Date de création"
        Me.clnFileCreate.Width = 128
        '
        'clnFileSize
        '
        Me.clnFileSize.Text = "Taille"
        Me.clnFileSize.Width = 128
        '
        'tStripNodes
        '
        Me.tStripNodes.AllowDrop = True
        Me.tStripNodes.AutoSize = False
        Me.tStripNodes.BackColor = System.Drawing.Color.White
        Me.tStripNodes.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripNodes.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripNodes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPdfBatchRemove, Me.btnPdfRemove, Me.btnSelectAllNode, Me.btnToggleNode, Me.btnUnselectNode, Me.btnContigousImages, Me.btnSingleImagesToggle})
        Me.tStripNodes.Location = New System.Drawing.Point(0, 0)
        Me.tStripNodes.Name = "tStripNodes"
        Me.tStripNodes.Size = New System.Drawing.Size(461, 55)
        Me.tStripNodes.TabIndex = 14
        '
        'btnPdfBatchRemove
        '
        Me.btnPdfBatchRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPdfBatchRemove.Enabled = False
        Me.btnPdfBatchRemove.Image = My.Resources.Resources.grp_pdfbatchremove
        Me.btnPdfBatchRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPdfBatchRemove.Name = "btnPdfBatchRemove"
        Me.btnPdfBatchRemove.Size = New System.Drawing.Size(52, 52)
        Me.btnPdfBatchRemove.Text = "Enlever les documents PDF"
        '
        'btnPdfRemove
        '
        Me.btnPdfRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPdfRemove.Enabled = False
        Me.btnPdfRemove.Image = My.Resources.Resources.grp_pdfremove
        Me.btnPdfRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPdfRemove.Name = "btnPdfRemove"
        Me.btnPdfRemove.Size = New System.Drawing.Size(52, 52)
        Me.btnPdfRemove.Text = "Enlever le document PDF"
        '
        'btnSelectAllNode
        '
        Me.btnSelectAllNode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSelectAllNode.Enabled = False
        Me.btnSelectAllNode.Image = My.Resources.Resources.grp_select
        Me.btnSelectAllNode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAllNode.Name = "btnSelectAllNode"
        Me.btnSelectAllNode.Size = New System.Drawing.Size(52, 52)
        Me.btnSelectAllNode.Text = "Tout sélectionner"
        '
        'btnToggleNode
        '
        Me.btnToggleNode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnToggleNode.Enabled = False
        Me.btnToggleNode.Image = My.Resources.Resources.grp_toggle
        Me.btnToggleNode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToggleNode.Name = "btnToggleNode"
        Me.btnToggleNode.Size = New System.Drawing.Size(52, 52)
        Me.btnToggleNode.Text = "Inverser la sélection"
        '
        'btnUnselectNode
        '
        Me.btnUnselectNode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUnselectNode.Enabled = False
        Me.btnUnselectNode.Image = My.Resources.Resources.grp_unselect
        Me.btnUnselectNode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselectNode.Name = "btnUnselectNode"
        Me.btnUnselectNode.Size = New System.Drawing.Size(52, 52)
        Me.btnUnselectNode.Text = "Tout désélectionner"
        '
        'btnContigousImages
        '
        Me.btnContigousImages.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnContigousImages.Enabled = False
        Me.btnContigousImages.Image = My.Resources.Resources.grp_image_assemble
        Me.btnContigousImages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContigousImages.Name = "btnContigousImages"
        Me.btnContigousImages.Size = New System.Drawing.Size(52, 52)
        Me.btnContigousImages.Text = "Sélectionner les images composées"
        '
        'btnSingleImagesToggle
        '
        Me.btnSingleImagesToggle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSingleImagesToggle.Enabled = False
        Me.btnSingleImagesToggle.Image = My.Resources.Resources.grp_image
        Me.btnSingleImagesToggle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSingleImagesToggle.Name = "btnSingleImagesToggle"
        Me.btnSingleImagesToggle.Size = New System.Drawing.Size(52, 52)
        Me.btnSingleImagesToggle.Text = "Sélectionner les images simples"
        '
        'trvFilesToBeExtracted
        '
        Me.trvFilesToBeExtracted.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.trvFilesToBeExtracted.CheckBoxes = True
        Me.trvFilesToBeExtracted.HideSelection = False
        Me.trvFilesToBeExtracted.Location = New System.Drawing.Point(3, 58)
        Me.trvFilesToBeExtracted.Name = "trvFilesToBeExtracted"
        Me.trvFilesToBeExtracted.ShowNodeToolTips = True
        Me.trvFilesToBeExtracted.Size = New System.Drawing.Size(455, 151)
        Me.trvFilesToBeExtracted.TabIndex = 12
        '
        'tStripFiles
        '
        Me.tStripFiles.AllowDrop = True
        Me.tStripFiles.AutoSize = False
        Me.tStripFiles.BackColor = System.Drawing.Color.White
        Me.tStripFiles.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripFiles.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDirectoryRefresh, Me.btnAddDocument, Me.btnRemoveDocument, Me.btnSelectAll, Me.btnToggle, Me.btnUnselect, Me.bgwProgress})
        Me.tStripFiles.Location = New System.Drawing.Point(0, 0)
        Me.tStripFiles.Name = "tStripFiles"
        Me.tStripFiles.Size = New System.Drawing.Size(461, 55)
        Me.tStripFiles.TabIndex = 11
        Me.tStripFiles.Text = "Ouvrir cette image"
        '
        'btnDirectoryRefresh
        '
        Me.btnDirectoryRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDirectoryRefresh.Image = My.Resources.Resources.grp_folder_refresh
        Me.btnDirectoryRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDirectoryRefresh.Name = "btnDirectoryRefresh"
        Me.btnDirectoryRefresh.Size = New System.Drawing.Size(52, 52)
        Me.btnDirectoryRefresh.Text = "ToolStripButton1"
        '
        'btnAddDocument
        '
        Me.btnAddDocument.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAddDocument.Enabled = False
        Me.btnAddDocument.Image = My.Resources.Resources.grp_pdfadd
        Me.btnAddDocument.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddDocument.Name = "btnAddDocument"
        Me.btnAddDocument.Size = New System.Drawing.Size(52, 52)
        Me.btnAddDocument.Text = "Ajouter les documents"
        '
        'btnRemoveDocument
        '
        Me.btnRemoveDocument.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRemoveDocument.Enabled = False
        Me.btnRemoveDocument.Image = My.Resources.Resources.grp_pdfremove
        Me.btnRemoveDocument.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRemoveDocument.Name = "btnRemoveDocument"
        Me.btnRemoveDocument.Size = New System.Drawing.Size(52, 52)
        Me.btnRemoveDocument.Text = "Enlever le document PDF"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSelectAll.Enabled = False
        Me.btnSelectAll.Image = My.Resources.Resources.grp_select
        Me.btnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(52, 52)
        Me.btnSelectAll.Text = "Tout sélectionner"
        '
        'btnToggle
        '
        Me.btnToggle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnToggle.Enabled = False
        Me.btnToggle.Image = My.Resources.Resources.grp_toggle
        Me.btnToggle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToggle.Name = "btnToggle"
        Me.btnToggle.Size = New System.Drawing.Size(52, 52)
        Me.btnToggle.Text = "Inverser la sélection"
        '
        'btnUnselect
        '
        Me.btnUnselect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUnselect.Enabled = False
        Me.btnUnselect.Image = My.Resources.Resources.grp_unselect
        Me.btnUnselect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselect.Name = "btnUnselect"
        Me.btnUnselect.Size = New System.Drawing.Size(52, 52)
        Me.btnUnselect.Text = "Tout désélectionner"
        '
        'bgwProgress
        '
        Me.bgwProgress.Name = "bgwProgress"
        Me.bgwProgress.Size = New System.Drawing.Size(200, 52)
        Me.bgwProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.bgwProgress.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Image = My.Resources.Resources.grp_Help
        Me.btnHelp.Location = New System.Drawing.Point(271, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 56)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnHelp.Visible = False
        '
        'lblJPGPreview
        '
        Me.lblJPGPreview.Location = New System.Drawing.Point(3, 9)
        Me.lblJPGPreview.Name = "lblJPGPreview"
        Me.lblJPGPreview.Size = New System.Drawing.Size(364, 23)
        Me.lblJPGPreview.TabIndex = 4
        Me.lblJPGPreview.Text = "<Rien à visualiser>"
        Me.lblJPGPreview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblJPGPreview.Visible = False
        '
        'tabPreview
        '
        Me.tabPreview.Controls.Add(Me.tabPDF)
        Me.tabPreview.Controls.Add(Me.tabImage)
        Me.tabPreview.Location = New System.Drawing.Point(6, 61)
        Me.tabPreview.Name = "tabPreview"
        Me.tabPreview.SelectedIndex = 0
        Me.tabPreview.Size = New System.Drawing.Size(357, 339)
        Me.tabPreview.TabIndex = 3
        '
        'tabPDF
        '
        Me.tabPDF.Controls.Add(Me.navPDFPreview)
        Me.tabPDF.Location = New System.Drawing.Point(4, 22)
        Me.tabPDF.Name = "tabPDF"
        Me.tabPDF.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPDF.Size = New System.Drawing.Size(349, 313)
        Me.tabPDF.TabIndex = 0
        Me.tabPDF.Text = "Document PDF"
        Me.tabPDF.UseVisualStyleBackColor = True
        '
        'navPDFPreview
        '
        Me.navPDFPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.navPDFPreview.Location = New System.Drawing.Point(3, 3)
        Me.navPDFPreview.MinimumSize = New System.Drawing.Size(20, 20)
        Me.navPDFPreview.Name = "navPDFPreview"
        Me.navPDFPreview.Size = New System.Drawing.Size(343, 307)
        Me.navPDFPreview.TabIndex = 1
        '
        'tabImage
        '
        Me.tabImage.Controls.Add(Me.pnlMedia)
        Me.tabImage.Controls.Add(Me.pnlZoom)
        Me.tabImage.Location = New System.Drawing.Point(4, 22)
        Me.tabImage.Name = "tabImage"
        Me.tabImage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabImage.Size = New System.Drawing.Size(349, 313)
        Me.tabImage.TabIndex = 1
        Me.tabImage.Text = "Image extraite"
        Me.tabImage.UseVisualStyleBackColor = True
        '
        'pnlMedia
        '
        Me.pnlMedia.HideScrollBars = False
        Me.pnlMedia.Location = New System.Drawing.Point(3, 3)
        Me.pnlMedia.Name = "pnlMedia"
        Me.pnlMedia.SingleCoordinates = False
        Me.pnlMedia.Size = New System.Drawing.Size(340, 252)
        Me.pnlMedia.TabIndex = 0
        '
        'pnlZoom
        '
        Me.pnlZoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlZoom.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlZoom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlZoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlZoom.Controls.Add(Me.lblMediaName)
        Me.pnlZoom.Controls.Add(Me.hScrZoomRatio)
        Me.pnlZoom.Controls.Add(Me.cmbZoom)
        Me.pnlZoom.Controls.Add(Me.rdZoomMan)
        Me.pnlZoom.Controls.Add(Me.rdAutoZoom)
        Me.pnlZoom.Location = New System.Drawing.Point(3, 258)
        Me.pnlZoom.Name = "pnlZoom"
        Me.pnlZoom.Size = New System.Drawing.Size(785, 49)
        Me.pnlZoom.TabIndex = 5
        Me.pnlZoom.Visible = False
        '
        'lblMediaName
        '
        Me.lblMediaName.AutoSize = True
        Me.lblMediaName.Location = New System.Drawing.Point(260, 31)
        Me.lblMediaName.Name = "lblMediaName"
        Me.lblMediaName.Size = New System.Drawing.Size(81, 13)
        Me.lblMediaName.TabIndex = 20
        Me.lblMediaName.Text = "<Aucun media>"
        Me.lblMediaName.Visible = False
        '
        'hScrZoomRatio
        '
        Me.hScrZoomRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hScrZoomRatio.decimalPoint = 0
        Me.hScrZoomRatio.displayMode = Champollion.formatMode.only
        Me.hScrZoomRatio.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.hScrZoomRatio.Location = New System.Drawing.Point(3, 2)
        Me.hScrZoomRatio.maximum = 500
        Me.hScrZoomRatio.minimum = 10
        Me.hScrZoomRatio.Name = "hScrZoomRatio"
        Me.hScrZoomRatio.pText = "Zoom image"
        Me.hScrZoomRatio.ResetByClick = True
        Me.hScrZoomRatio.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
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
        Me.cmbZoom.Location = New System.Drawing.Point(464, 5)
        Me.cmbZoom.Name = "cmbZoom"
        Me.cmbZoom.Size = New System.Drawing.Size(84, 21)
        Me.cmbZoom.TabIndex = 18
        Me.cmbZoom.Visible = False
        '
        'rdZoomMan
        '
        Me.rdZoomMan.AutoSize = True
        Me.rdZoomMan.Location = New System.Drawing.Point(260, 6)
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
        Me.rdAutoZoom.Location = New System.Drawing.Point(353, 6)
        Me.rdAutoZoom.Name = "rdAutoZoom"
        Me.rdAutoZoom.Size = New System.Drawing.Size(113, 17)
        Me.rdAutoZoom.TabIndex = 7
        Me.rdAutoZoom.TabStop = True
        Me.rdAutoZoom.Text = "Zoom automatique"
        Me.rdAutoZoom.UseVisualStyleBackColor = True
        '
        'lblPDFPreview
        '
        Me.lblPDFPreview.Location = New System.Drawing.Point(3, 8)
        Me.lblPDFPreview.Name = "lblPDFPreview"
        Me.lblPDFPreview.Size = New System.Drawing.Size(364, 23)
        Me.lblPDFPreview.TabIndex = 2
        Me.lblPDFPreview.Text = "<Rien à visualiser>"
        Me.lblPDFPreview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(766, 68)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(137, 32)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Annuler"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Enabled = False
        Me.btnImport.Location = New System.Drawing.Point(909, 68)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(137, 32)
        Me.btnImport.TabIndex = 6
        Me.btnImport.Text = "Importer les images"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'pnlDestinationPath
        '
        Me.pnlDestinationPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlDestinationPath.Controls.Add(Me.btnCancel)
        Me.pnlDestinationPath.Controls.Add(Me.btnImport)
        Me.pnlDestinationPath.Controls.Add(Me.rdRename)
        Me.pnlDestinationPath.Controls.Add(Me.pnlWarning)
        Me.pnlDestinationPath.Controls.Add(Me.rdDoNotOverWrite)
        Me.pnlDestinationPath.Controls.Add(Me.rdOverWrite)
        Me.pnlDestinationPath.Controls.Add(Me.chkKeepDestinationPath)
        Me.pnlDestinationPath.Controls.Add(Me.lblTotalImages)
        Me.pnlDestinationPath.Controls.Add(Me.lblTotalDocuments)
        Me.pnlDestinationPath.Controls.Add(Me.btnChooseDestination)
        Me.pnlDestinationPath.Controls.Add(Me.txtDestinationPath)
        Me.pnlDestinationPath.Controls.Add(Me.lblDestinationPath)
        Me.pnlDestinationPath.Location = New System.Drawing.Point(5, 335)
        Me.pnlDestinationPath.Name = "pnlDestinationPath"
        Me.pnlDestinationPath.Size = New System.Drawing.Size(1058, 107)
        Me.pnlDestinationPath.TabIndex = 6
        '
        'rdRename
        '
        Me.rdRename.AutoSize = True
        Me.rdRename.Location = New System.Drawing.Point(7, 76)
        Me.rdRename.Name = "rdRename"
        Me.rdRename.Size = New System.Drawing.Size(193, 17)
        Me.rdRename.TabIndex = 14
        Me.rdRename.Text = "Renommer l'image si elle existe déjà"
        Me.rdRename.UseVisualStyleBackColor = True
        Me.rdRename.Visible = False
        '
        'pnlWarning
        '
        Me.pnlWarning.Location = New System.Drawing.Point(988, 19)
        Me.pnlWarning.Name = "pnlWarning"
        Me.pnlWarning.Size = New System.Drawing.Size(48, 43)
        Me.pnlWarning.TabIndex = 13
        Me.pnlWarning.TabStop = False
        Me.pnlWarning.Visible = False
        '
        'rdDoNotOverWrite
        '
        Me.rdDoNotOverWrite.AutoSize = True
        Me.rdDoNotOverWrite.Location = New System.Drawing.Point(7, 53)
        Me.rdDoNotOverWrite.Name = "rdDoNotOverWrite"
        Me.rdDoNotOverWrite.Size = New System.Drawing.Size(213, 17)
        Me.rdDoNotOverWrite.TabIndex = 12
        Me.rdDoNotOverWrite.Text = "Ne pas extraire l'image si elle existe déjà"
        Me.rdDoNotOverWrite.UseVisualStyleBackColor = True
        Me.rdDoNotOverWrite.Visible = False
        '
        'rdOverWrite
        '
        Me.rdOverWrite.AutoSize = True
        Me.rdOverWrite.Checked = True
        Me.rdOverWrite.Location = New System.Drawing.Point(7, 31)
        Me.rdOverWrite.Name = "rdOverWrite"
        Me.rdOverWrite.Size = New System.Drawing.Size(192, 17)
        Me.rdOverWrite.TabIndex = 11
        Me.rdOverWrite.TabStop = True
        Me.rdOverWrite.Text = "Ecraser les images qui existent déjà"
        Me.rdOverWrite.UseVisualStyleBackColor = True
        Me.rdOverWrite.Visible = False
        '
        'chkKeepDestinationPath
        '
        Me.chkKeepDestinationPath.AutoSize = True
        Me.chkKeepDestinationPath.Checked = True
        Me.chkKeepDestinationPath.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKeepDestinationPath.Location = New System.Drawing.Point(617, 37)
        Me.chkKeepDestinationPath.Name = "chkKeepDestinationPath"
        Me.chkKeepDestinationPath.Size = New System.Drawing.Size(365, 17)
        Me.chkKeepDestinationPath.TabIndex = 10
        Me.chkKeepDestinationPath.Text = "Importer les images dans le même répertoire que chaque document PDF"
        Me.chkKeepDestinationPath.UseVisualStyleBackColor = True
        '
        'lblTotalImages
        '
        Me.lblTotalImages.AutoSize = True
        Me.lblTotalImages.Location = New System.Drawing.Point(295, 53)
        Me.lblTotalImages.Name = "lblTotalImages"
        Me.lblTotalImages.Size = New System.Drawing.Size(175, 13)
        Me.lblTotalImages.TabIndex = 9
        Me.lblTotalImages.Text = "Nombre total d'images à importer : 0"
        '
        'lblTotalDocuments
        '
        Me.lblTotalDocuments.AutoSize = True
        Me.lblTotalDocuments.Location = New System.Drawing.Point(295, 33)
        Me.lblTotalDocuments.Name = "lblTotalDocuments"
        Me.lblTotalDocuments.Size = New System.Drawing.Size(224, 13)
        Me.lblTotalDocuments.TabIndex = 8
        Me.lblTotalDocuments.Text = "Nombre total de documents PDF à analyser: 0"
        '
        'btnChooseDestination
        '
        Me.btnChooseDestination.Location = New System.Drawing.Point(617, 8)
        Me.btnChooseDestination.Name = "btnChooseDestination"
        Me.btnChooseDestination.Size = New System.Drawing.Size(137, 23)
        Me.btnChooseDestination.TabIndex = 7
        Me.btnChooseDestination.Text = "Choisir un dossier"
        Me.btnChooseDestination.UseVisualStyleBackColor = True
        '
        'txtDestinationPath
        '
        Me.txtDestinationPath.Enabled = False
        Me.txtDestinationPath.Location = New System.Drawing.Point(130, 10)
        Me.txtDestinationPath.Name = "txtDestinationPath"
        Me.txtDestinationPath.Size = New System.Drawing.Size(481, 20)
        Me.txtDestinationPath.TabIndex = 5
        Me.txtDestinationPath.Text = "<Emplacement d'origine>"
        '
        'lblDestinationPath
        '
        Me.lblDestinationPath.AutoSize = True
        Me.lblDestinationPath.Location = New System.Drawing.Point(7, 13)
        Me.lblDestinationPath.Name = "lblDestinationPath"
        Me.lblDestinationPath.Size = New System.Drawing.Size(117, 13)
        Me.lblDestinationPath.TabIndex = 1
        Me.lblDestinationPath.Text = "Dossier de destination :"
        '
        'bgwImageCount
        '
        Me.bgwImageCount.WorkerReportsProgress = True
        Me.bgwImageCount.WorkerSupportsCancellation = True
        '
        'bgwImageExtract
        '
        Me.bgwImageExtract.WorkerReportsProgress = True
        Me.bgwImageExtract.WorkerSupportsCancellation = True
        '
        'pnlProgress
        '
        Me.pnlProgress.Controls.Add(Me.lblTotalTime)
        Me.pnlProgress.Controls.Add(Me.lblRemainingTime)
        Me.pnlProgress.Controls.Add(Me.lblEllapsedTime)
        Me.pnlProgress.Controls.Add(Me.lblDocumentImage)
        Me.pnlProgress.Controls.Add(Me.lblCurrentDocument)
        Me.pnlProgress.Controls.Add(Me.btnCancelExtract)
        Me.pnlProgress.Controls.Add(Me.lblExtractStatus)
        Me.pnlProgress.Controls.Add(Me.pgbExtraction)
        Me.pnlProgress.Location = New System.Drawing.Point(0, 2000)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(1071, 397)
        Me.pnlProgress.TabIndex = 7
        Me.pnlProgress.Visible = False
        '
        'lblTotalTime
        '
        Me.lblTotalTime.AutoSize = True
        Me.lblTotalTime.Location = New System.Drawing.Point(12, 229)
        Me.lblTotalTime.Name = "lblTotalTime"
        Me.lblTotalTime.Size = New System.Drawing.Size(166, 13)
        Me.lblTotalTime.TabIndex = 7
        Me.lblTotalTime.Text = "Temps total : 0:00:00 (estimattion)"
        '
        'lblRemainingTime
        '
        Me.lblRemainingTime.AutoSize = True
        Me.lblRemainingTime.Location = New System.Drawing.Point(12, 216)
        Me.lblRemainingTime.Name = "lblRemainingTime"
        Me.lblRemainingTime.Size = New System.Drawing.Size(178, 13)
        Me.lblRemainingTime.TabIndex = 6
        Me.lblRemainingTime.Text = "Temps restant : 0:00:00 (estimattion)"
        '
        'lblEllapsedTime
        '
        Me.lblEllapsedTime.AutoSize = True
        Me.lblEllapsedTime.Location = New System.Drawing.Point(12, 203)
        Me.lblEllapsedTime.Name = "lblEllapsedTime"
        Me.lblEllapsedTime.Size = New System.Drawing.Size(119, 13)
        Me.lblEllapsedTime.TabIndex = 5
        Me.lblEllapsedTime.Text = "Temps écoulé : 0:00:00"
        '
        'lblDocumentImage
        '
        Me.lblDocumentImage.AutoSize = True
        Me.lblDocumentImage.Location = New System.Drawing.Point(12, 166)
        Me.lblDocumentImage.Name = "lblDocumentImage"
        Me.lblDocumentImage.Size = New System.Drawing.Size(0, 13)
        Me.lblDocumentImage.TabIndex = 4
        '
        'lblCurrentDocument
        '
        Me.lblCurrentDocument.AutoSize = True
        Me.lblCurrentDocument.Location = New System.Drawing.Point(12, 147)
        Me.lblCurrentDocument.Name = "lblCurrentDocument"
        Me.lblCurrentDocument.Size = New System.Drawing.Size(0, 13)
        Me.lblCurrentDocument.TabIndex = 3
        '
        'btnCancelExtract
        '
        Me.btnCancelExtract.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelExtract.Location = New System.Drawing.Point(8, 350)
        Me.btnCancelExtract.Name = "btnCancelExtract"
        Me.btnCancelExtract.Size = New System.Drawing.Size(238, 39)
        Me.btnCancelExtract.TabIndex = 2
        Me.btnCancelExtract.Text = "Interrompre l'extraction"
        Me.btnCancelExtract.UseVisualStyleBackColor = True
        '
        'lblExtractStatus
        '
        Me.lblExtractStatus.AutoSize = True
        Me.lblExtractStatus.Location = New System.Drawing.Point(12, 20)
        Me.lblExtractStatus.Name = "lblExtractStatus"
        Me.lblExtractStatus.Size = New System.Drawing.Size(253, 13)
        Me.lblExtractStatus.TabIndex = 1
        Me.lblExtractStatus.Text = "Extraction des images en cours, merci de patienter..."
        '
        'pgbExtraction
        '
        Me.pgbExtraction.Location = New System.Drawing.Point(15, 56)
        Me.pgbExtraction.Name = "pgbExtraction"
        Me.pgbExtraction.Size = New System.Drawing.Size(1040, 30)
        Me.pgbExtraction.TabIndex = 0
        '
        'frmPdfImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1072, 454)
        Me.Controls.Add(Me.pnlProgress)
        Me.Controls.Add(Me.pnlDestinationPath)
        Me.Controls.Add(Me.splMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPdfImport"
        Me.Text = "Importation d'images depuis des documents PDF"
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.ResumeLayout(False)
        Me.splSub.Panel1.ResumeLayout(False)
        Me.splSub.Panel2.ResumeLayout(False)
        CType(Me.splSub, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splSub.ResumeLayout(False)
        Me.splPDFSelect.Panel1.ResumeLayout(False)
        Me.splPDFSelect.Panel2.ResumeLayout(False)
        CType(Me.splPDFSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splPDFSelect.ResumeLayout(False)
        Me.pnlWait.ResumeLayout(False)
        Me.pnlWait.PerformLayout()
        Me.tStripNodes.ResumeLayout(False)
        Me.tStripNodes.PerformLayout()
        Me.tStripFiles.ResumeLayout(False)
        Me.tStripFiles.PerformLayout()
        Me.tabPreview.ResumeLayout(False)
        Me.tabPDF.ResumeLayout(False)
        Me.tabImage.ResumeLayout(False)
        Me.pnlZoom.ResumeLayout(False)
        Me.pnlZoom.PerformLayout()
        Me.pnlDestinationPath.ResumeLayout(False)
        Me.pnlDestinationPath.PerformLayout()
        CType(Me.pnlWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlProgress.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
