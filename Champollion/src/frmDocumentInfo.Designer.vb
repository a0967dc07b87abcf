Partial Class frmDocumentInfo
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
        Dim CoordEditNewAuthorInformations As New Champollion.modMain.authorInformations()
        Dim CoordDocDealerInformations As New Champollion.modMain.authorInformations()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmDocumentInfo))
        Me.lstDocuments = New System.Windows.Forms.ListBox()
        Me.lblLinkedDocuments = New System.Windows.Forms.Label()
        Me.lblSaveDateField = New System.Windows.Forms.Label()
        Me.lblCreationDateField = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblFilePathField = New System.Windows.Forms.Label()
        Me.lblFileNameField = New System.Windows.Forms.Label()
        Me.txtDocumentDate = New System.Windows.Forms.TextBox()
        Me.lblDocumentDateField = New System.Windows.Forms.Label()
        Me.pnlTextEditor = New System.Windows.Forms.Panel()
        Me.tStripUserAdds = New System.Windows.Forms.ToolStrip()
        Me.btnHelp4 = New System.Windows.Forms.ToolStripButton()
        Me.btnTextSave_All = New System.Windows.Forms.ToolStripButton()
        Me.btnRtfExternalEditor_All = New System.Windows.Forms.ToolStripButton()
        Me.btnPrintDialog_All = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuTranscriptPageSetup_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTranscriptPrintPreview_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTranscriptPrint_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFontSelect_All = New System.Windows.Forms.ToolStripButton()
        Me.btnTextBackgroundColor_All = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuEnlightYellow_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnlightCyan_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnlightLightGreen_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnlightDeepGreen_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnlightOrange_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnlightPink_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnlightRed_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnlightBlue_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEnlightCancel_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEnlightOther_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnTextColor_All = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuSetForeColorBlack_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetForeColorRed_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetForeColorGreen_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetForeColorBlue_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSetForeColorOther_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBold_All = New System.Windows.Forms.ToolStripButton()
        Me.btnItalic_All = New System.Windows.Forms.ToolStripButton()
        Me.btnUnderline_All = New System.Windows.Forms.ToolStripButton()
        Me.btnStrike_All = New System.Windows.Forms.ToolStripButton()
        Me.btnExp_All = New System.Windows.Forms.ToolStripButton()
        Me.btnIndex_All = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnJustifyLeft_All = New System.Windows.Forms.ToolStripButton()
        Me.btnJustifyCenter_All = New System.Windows.Forms.ToolStripButton()
        Me.btnJustifyRight_All = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLineCount_All = New System.Windows.Forms.ToolStripButton()
        Me.cmbFontName_All = New System.Windows.Forms.ToolStripComboBox()
        Me.cmbFontSize_All = New System.Windows.Forms.ToolStripComboBox()
        Me.btnSearchReplace_All = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.rtfUserNotes = New RichTextBoxExtended()
        Me.txtViewsNumber = New System.Windows.Forms.TextBox()
        Me.lblViewNumbersTitle = New System.Windows.Forms.Label()
        Me.txtFolioNumber = New System.Windows.Forms.TextBox()
        Me.lblFolioNumberTitle = New System.Windows.Forms.Label()
        Me.txtDocIndexation = New System.Windows.Forms.TextBox()
        Me.lblRefTitle = New System.Windows.Forms.Label()
        Me.dtpCollected = New System.Windows.Forms.DateTimePicker()
        Me.lblDateCollected = New System.Windows.Forms.Label()
        Me.lblActTypeField = New System.Windows.Forms.Label()
        Me.cmbActType = New System.Windows.Forms.ComboBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.tabInfos = New System.Windows.Forms.TabControl()
        Me.tabFileInfo = New System.Windows.Forms.TabPage()
        Me.btnHelp1 = New System.Windows.Forms.Button()
        Me.btnMediaLoad = New System.Windows.Forms.Button()
        Me.lblFileSize = New System.Windows.Forms.Label()
        Me.lblLastSaved = New System.Windows.Forms.Label()
        Me.lblCreationDate = New System.Windows.Forms.Label()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.btnDocPreview = New System.Windows.Forms.Button()
        Me.tabProjectInfo = New System.Windows.Forms.TabPage()
        Me.btnHelp2 = New System.Windows.Forms.Button()
        Me.lblConvertedDate = New System.Windows.Forms.Label()
        Me.lblUnderstoodDate = New System.Windows.Forms.Label()
        Me.lblActPlaceSubdivision = New System.Windows.Forms.Label()
        Me.lblActPlaceDisplayFullName = New System.Windows.Forms.Label()
        Me.txtActPlaceSubdivision = New System.Windows.Forms.TextBox()
        Me.btnPlaceFind = New System.Windows.Forms.Button()
        Me.btnNewUserSearch = New System.Windows.Forms.Button()
        Me.lblNewAuthorTitle = New System.Windows.Forms.Label()
        Me.btnAuthorModify = New System.Windows.Forms.Button()
        Me.btnNewAuthorCancel = New System.Windows.Forms.Button()
        Me.btnNewAuthorValidate = New System.Windows.Forms.Button()
        Me.btnAuthorRemove = New System.Windows.Forms.Button()
        Me.btnAuthorAdd = New System.Windows.Forms.Button()
        Me.btnAuthorDown = New System.Windows.Forms.Button()
        Me.btnAuthorUp = New System.Windows.Forms.Button()
        Me.usrCitySearch = New Champollion.usrDatabaseSearch()
        Me.usrCoordNewAuthor = New Champollion.usrPersonCoordinates()
        Me.lstAuthor = New System.Windows.Forms.ListBox()
        Me.lblPlace = New System.Windows.Forms.Label()
        Me.lblAuthors = New System.Windows.Forms.Label()
        Me.usrActPlace = New Champollion.usrPlace()
        Me.tabSourceInfo = New System.Windows.Forms.TabPage()
        Me.btnHelp3 = New System.Windows.Forms.Button()
        Me.btnDocDealerFind = New System.Windows.Forms.Button()
        Me.chkUnknownCollectDate = New System.Windows.Forms.CheckBox()
        Me.lblProvidedBy = New System.Windows.Forms.Label()
        Me.lblOriginTitle = New System.Windows.Forms.Label()
        Me.cmbDocSource = New System.Windows.Forms.ComboBox()
        Me.usrDocDealer = New Champollion.usrPersonCoordinates()
        Me.tabUserAdds = New System.Windows.Forms.TabPage()
        Me.pnlTxtZoom = New System.Windows.Forms.Panel()
        Me.eSlTextZoom = New Champollion.extSlider()
        Me.tabFormatSetup = New System.Windows.Forms.TabPage()
        Me.btnHelp5 = New System.Windows.Forms.Button()
        Me.btnSelectionInvert = New System.Windows.Forms.Button()
        Me.btnUnSelectAll = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkCategories = New System.Windows.Forms.CheckedListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtProjectTitle = New System.Windows.Forms.TextBox()
        Me.rtfPreview = New RichTextBoxExtended()
        Me.lblProjectTitle = New System.Windows.Forms.Label()
        Me.lblFieldContents = New System.Windows.Forms.Label()
        Me.chkDisplayEmptyFields = New System.Windows.Forms.CheckBox()
        Me.chkDisplayFields = New System.Windows.Forms.CheckBox()
        Me.btnFieldFont = New System.Windows.Forms.Button()
        Me.btnTitleRight = New System.Windows.Forms.Button()
        Me.btnTitleCenter = New System.Windows.Forms.Button()
        Me.btnTitleLeft = New System.Windows.Forms.Button()
        Me.btnTitleFontColor = New System.Windows.Forms.Button()
        Me.btnTitleFont = New System.Windows.Forms.Button()
        Me.btnFieldsContentFontColor = New System.Windows.Forms.Button()
        Me.btnFieldsContentFont = New System.Windows.Forms.Button()
        Me.btnFieldsColor = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.frmColorDialog = New System.Windows.Forms.ColorDialog()
        Me.frmFontDialog = New System.Windows.Forms.FontDialog()
        Me.tlpAuthorUpdate = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpAuthorAdd = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpAuthorRemove = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpAuthorValidate = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpAuthorSearch = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpAuthorCancel = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpAuthorUp = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpAuthorDown = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpPlaceSearch = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpDocDealer = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpMediaLoad = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpImagePreview = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTextEditor.SuspendLayout()
        Me.tStripUserAdds.SuspendLayout()
        Me.tabInfos.SuspendLayout()
        Me.tabFileInfo.SuspendLayout()
        Me.tabProjectInfo.SuspendLayout()
        Me.tabSourceInfo.SuspendLayout()
        Me.tabUserAdds.SuspendLayout()
        Me.pnlTxtZoom.SuspendLayout()
        Me.tabFormatSetup.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstDocuments
        '
        Me.lstDocuments.FormattingEnabled = True
        Me.lstDocuments.Location = New System.Drawing.Point(143, 150)
        Me.lstDocuments.Name = "lstDocuments"
        Me.lstDocuments.Size = New System.Drawing.Size(570, 108)
        Me.lstDocuments.TabIndex = 6
        '
        'lblLinkedDocuments
        '
        Me.lblLinkedDocuments.AutoSize = True
        Me.lblLinkedDocuments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinkedDocuments.Location = New System.Drawing.Point(40, 150)
        Me.lblLinkedDocuments.Name = "lblLinkedDocuments"
        Me.lblLinkedDocuments.Size = New System.Drawing.Size(97, 13)
        Me.lblLinkedDocuments.TabIndex = 5
        Me.lblLinkedDocuments.Text = "Documents liés:"
        '
        'lblSaveDateField
        '
        Me.lblSaveDateField.AutoSize = True
        Me.lblSaveDateField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaveDateField.Location = New System.Drawing.Point(6, 112)
        Me.lblSaveDateField.Name = "lblSaveDateField"
        Me.lblSaveDateField.Size = New System.Drawing.Size(186, 13)
        Me.lblSaveDateField.TabIndex = 4
        Me.lblSaveDateField.Text = "Date de la dernière sauvegade:"
        '
        'lblCreationDateField
        '
        Me.lblCreationDateField.AutoSize = True
        Me.lblCreationDateField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreationDateField.Location = New System.Drawing.Point(82, 86)
        Me.lblCreationDateField.Name = "lblCreationDateField"
        Me.lblCreationDateField.Size = New System.Drawing.Size(110, 13)
        Me.lblCreationDateField.TabIndex = 3
        Me.lblCreationDateField.Text = "Date de création :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(357, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Taille :"
        '
        'lblFilePathField
        '
        Me.lblFilePathField.AutoSize = True
        Me.lblFilePathField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilePathField.Location = New System.Drawing.Point(49, 60)
        Me.lblFilePathField.Name = "lblFilePathField"
        Me.lblFilePathField.Size = New System.Drawing.Size(143, 13)
        Me.lblFilePathField.TabIndex = 1
        Me.lblFilePathField.Text = "Emplacement du fichier:"
        '
        'lblFileNameField
        '
        Me.lblFileNameField.AutoSize = True
        Me.lblFileNameField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileNameField.Location = New System.Drawing.Point(99, 34)
        Me.lblFileNameField.Name = "lblFileNameField"
        Me.lblFileNameField.Size = New System.Drawing.Size(93, 13)
        Me.lblFileNameField.TabIndex = 0
        Me.lblFileNameField.Text = "Nom du fichier:"
        '
        'txtDocumentDate
        '
        Me.txtDocumentDate.Location = New System.Drawing.Point(118, 36)
        Me.txtDocumentDate.Name = "txtDocumentDate"
        Me.txtDocumentDate.Size = New System.Drawing.Size(341, 20)
        Me.txtDocumentDate.TabIndex = 19
        '
        'lblDocumentDateField
        '
        Me.lblDocumentDateField.AutoSize = True
        Me.lblDocumentDateField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocumentDateField.Location = New System.Drawing.Point(6, 39)
        Me.lblDocumentDateField.Name = "lblDocumentDateField"
        Me.lblDocumentDateField.Size = New System.Drawing.Size(111, 13)
        Me.lblDocumentDateField.TabIndex = 18
        Me.lblDocumentDateField.Text = "Date du document"
        '
        'pnlTextEditor
        '
        Me.pnlTextEditor.Controls.Add(Me.tStripUserAdds)
        Me.pnlTextEditor.Controls.Add(Me.rtfUserNotes)
        Me.pnlTextEditor.Location = New System.Drawing.Point(0, 3)
        Me.pnlTextEditor.Name = "pnlTextEditor"
        Me.pnlTextEditor.Size = New System.Drawing.Size(770, 358)
        Me.pnlTextEditor.TabIndex = 16
        '
        'tStripUserAdds
        '
        Me.tStripUserAdds.AutoSize = False
        Me.tStripUserAdds.BackColor = System.Drawing.Color.White
        Me.tStripUserAdds.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripUserAdds.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripUserAdds.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp4, Me.btnTextSave_All, Me.btnRtfExternalEditor_All, Me.btnPrintDialog_All, Me.ToolStripSeparator12, Me.btnFontSelect_All, Me.btnTextBackgroundColor_All, Me.btnTextColor_All, Me.btnBold_All, Me.btnItalic_All, Me.btnUnderline_All, Me.btnStrike_All, Me.btnExp_All, Me.btnIndex_All, Me.ToolStripSeparator16, Me.btnJustifyLeft_All, Me.btnJustifyCenter_All, Me.btnJustifyRight_All, Me.ToolStripSeparator18, Me.btnLineCount_All, Me.cmbFontName_All, Me.cmbFontSize_All, Me.btnSearchReplace_All, Me.ToolStripSeparator20})
        Me.tStripUserAdds.Location = New System.Drawing.Point(0, 0)
        Me.tStripUserAdds.Name = "tStripUserAdds"
        Me.tStripUserAdds.Size = New System.Drawing.Size(770, 55)
        Me.tStripUserAdds.TabIndex = 5
        Me.tStripUserAdds.Text = "Imprimer..."
        '
        'btnHelp4
        '
        Me.btnHelp4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp4.Image = My.Resources.Resources.grp_Help
        Me.btnHelp4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp4.Name = "btnHelp4"
        Me.btnHelp4.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp4.Visible = False
        '
        'btnTextSave_All
        '
        Me.btnTextSave_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextSave_All.Image = My.Resources.Resources.grp_disk_blue
        Me.btnTextSave_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextSave_All.Name = "btnTextSave_All"
        Me.btnTextSave_All.Size = New System.Drawing.Size(52, 52)
        Me.btnTextSave_All.Text = "Enregistrer la transcription"
        Me.btnTextSave_All.Visible = False
        '
        'btnRtfExternalEditor_All
        '
        Me.btnRtfExternalEditor_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRtfExternalEditor_All.Image = My.Resources.Resources.grp_document_out
        Me.btnRtfExternalEditor_All.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnRtfExternalEditor_All.Name = "btnRtfExternalEditor_All"
        Me.btnRtfExternalEditor_All.Size = New System.Drawing.Size(52, 52)
        Me.btnRtfExternalEditor_All.Text = "Utiliser un éditeur externe"
        Me.btnRtfExternalEditor_All.Visible = False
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
        Me.btnPrintDialog_All.Visible = False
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
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 55)
        Me.ToolStripSeparator12.Visible = False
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
        Me.btnLineCount_All.Visible = False
        '
        'cmbFontName_All
        '
        Me.cmbFontName_All.Name = "cmbFontName_All"
        Me.cmbFontName_All.Size = New System.Drawing.Size(250, 23)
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
        'rtfUserNotes
        '
        Me.rtfUserNotes.AcceptsTab = True
        Me.rtfUserNotes.HideSelection = False
        Me.rtfUserNotes.Location = New System.Drawing.Point(3, 58)
        Me.rtfUserNotes.Name = "rtfUserNotes"
        Me.rtfUserNotes.Size = New System.Drawing.Size(767, 295)
        Me.rtfUserNotes.TabIndex = 1
        Me.rtfUserNotes.Text = ""
        '
        'txtViewsNumber
        '
        Me.txtViewsNumber.Location = New System.Drawing.Point(104, 69)
        Me.txtViewsNumber.Name = "txtViewsNumber"
        Me.txtViewsNumber.Size = New System.Drawing.Size(341, 20)
        Me.txtViewsNumber.TabIndex = 13
        '
        'lblViewNumbersTitle
        '
        Me.lblViewNumbersTitle.AutoSize = True
        Me.lblViewNumbersTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblViewNumbersTitle.Location = New System.Drawing.Point(28, 72)
        Me.lblViewNumbersTitle.Name = "lblViewNumbersTitle"
        Me.lblViewNumbersTitle.Size = New System.Drawing.Size(70, 13)
        Me.lblViewNumbersTitle.TabIndex = 12
        Me.lblViewNumbersTitle.Text = "N° de vues"
        '
        'txtFolioNumber
        '
        Me.txtFolioNumber.Location = New System.Drawing.Point(562, 69)
        Me.txtFolioNumber.Name = "txtFolioNumber"
        Me.txtFolioNumber.Size = New System.Drawing.Size(200, 20)
        Me.txtFolioNumber.TabIndex = 11
        '
        'lblFolioNumberTitle
        '
        Me.lblFolioNumberTitle.AutoSize = True
        Me.lblFolioNumberTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolioNumberTitle.Location = New System.Drawing.Point(474, 72)
        Me.lblFolioNumberTitle.Name = "lblFolioNumberTitle"
        Me.lblFolioNumberTitle.Size = New System.Drawing.Size(82, 13)
        Me.lblFolioNumberTitle.TabIndex = 10
        Me.lblFolioNumberTitle.Text = "Folio / pages"
        '
        'txtDocIndexation
        '
        Me.txtDocIndexation.Location = New System.Drawing.Point(104, 43)
        Me.txtDocIndexation.Name = "txtDocIndexation"
        Me.txtDocIndexation.Size = New System.Drawing.Size(341, 20)
        Me.txtDocIndexation.TabIndex = 9
        '
        'lblRefTitle
        '
        Me.lblRefTitle.AutoSize = True
        Me.lblRefTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTitle.Location = New System.Drawing.Point(65, 46)
        Me.lblRefTitle.Name = "lblRefTitle"
        Me.lblRefTitle.Size = New System.Drawing.Size(33, 13)
        Me.lblRefTitle.TabIndex = 8
        Me.lblRefTitle.Text = "Côte"
        '
        'dtpCollected
        '
        Me.dtpCollected.Location = New System.Drawing.Point(562, 43)
        Me.dtpCollected.Name = "dtpCollected"
        Me.dtpCollected.Size = New System.Drawing.Size(200, 20)
        Me.dtpCollected.TabIndex = 6
        '
        'lblDateCollected
        '
        Me.lblDateCollected.AutoSize = True
        Me.lblDateCollected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateCollected.Location = New System.Drawing.Point(455, 46)
        Me.lblDateCollected.Name = "lblDateCollected"
        Me.lblDateCollected.Size = New System.Drawing.Size(101, 13)
        Me.lblDateCollected.TabIndex = 5
        Me.lblDateCollected.Text = "Date de collecte"
        '
        'lblActTypeField
        '
        Me.lblActTypeField.AutoSize = True
        Me.lblActTypeField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActTypeField.Location = New System.Drawing.Point(38, 12)
        Me.lblActTypeField.Name = "lblActTypeField"
        Me.lblActTypeField.Size = New System.Drawing.Size(74, 13)
        Me.lblActTypeField.TabIndex = 1
        Me.lblActTypeField.Text = "Type d'acte"
        '
        'cmbActType
        '
        Me.cmbActType.FormattingEnabled = True
        Me.cmbActType.Items.AddRange(New Object() {"Baptème", "Mariage religieux", "Sépulture", "Naissance", "Mariage civil", "Décès", "Testament", "Codicile", "Contrat de mariage", "Inventaire", "Arrentement"})
        Me.cmbActType.Location = New System.Drawing.Point(118, 9)
        Me.cmbActType.Name = "cmbActType"
        Me.cmbActType.Size = New System.Drawing.Size(340, 21)
        Me.cmbActType.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(12, 482)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Annuler"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(718, 482)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Enregistrer"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'tabInfos
        '
        Me.tabInfos.Controls.Add(Me.tabFileInfo)
        Me.tabInfos.Controls.Add(Me.tabProjectInfo)
        Me.tabInfos.Controls.Add(Me.tabSourceInfo)
        Me.tabInfos.Controls.Add(Me.tabUserAdds)
        Me.tabInfos.Controls.Add(Me.tabFormatSetup)
        Me.tabInfos.Location = New System.Drawing.Point(12, 12)
        Me.tabInfos.Name = "tabInfos"
        Me.tabInfos.SelectedIndex = 0
        Me.tabInfos.Size = New System.Drawing.Size(781, 458)
        Me.tabInfos.TabIndex = 4
        '
        'tabFileInfo
        '
        Me.tabFileInfo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabFileInfo.Controls.Add(Me.btnHelp1)
        Me.tabFileInfo.Controls.Add(Me.btnMediaLoad)
        Me.tabFileInfo.Controls.Add(Me.lblFileSize)
        Me.tabFileInfo.Controls.Add(Me.lblLastSaved)
        Me.tabFileInfo.Controls.Add(Me.lblCreationDate)
        Me.tabFileInfo.Controls.Add(Me.lblPath)
        Me.tabFileInfo.Controls.Add(Me.lblFileName)
        Me.tabFileInfo.Controls.Add(Me.btnDocPreview)
        Me.tabFileInfo.Controls.Add(Me.lblFileNameField)
        Me.tabFileInfo.Controls.Add(Me.lstDocuments)
        Me.tabFileInfo.Controls.Add(Me.lblFilePathField)
        Me.tabFileInfo.Controls.Add(Me.lblLinkedDocuments)
        Me.tabFileInfo.Controls.Add(Me.lblCreationDateField)
        Me.tabFileInfo.Controls.Add(Me.lblSaveDateField)
        Me.tabFileInfo.Controls.Add(Me.Label3)
        Me.tabFileInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabFileInfo.Name = "tabFileInfo"
        Me.tabFileInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFileInfo.Size = New System.Drawing.Size(773, 432)
        Me.tabFileInfo.TabIndex = 0
        Me.tabFileInfo.Text = "Fichier de la transcription"
        '
        'btnHelp1
        '
        Me.btnHelp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp1.Image = My.Resources.Resources.grp_Help
        Me.btnHelp1.Location = New System.Drawing.Point(711, 6)
        Me.btnHelp1.Name = "btnHelp1"
        Me.btnHelp1.Size = New System.Drawing.Size(56, 56)
        Me.btnHelp1.TabIndex = 25
        Me.btnHelp1.UseVisualStyleBackColor = True
        Me.btnHelp1.Visible = False
        '
        'btnMediaLoad
        '
        Me.btnMediaLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMediaLoad.BackgroundImage = My.Resources.Resources.grp_image_add
        Me.btnMediaLoad.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMediaLoad.Location = New System.Drawing.Point(719, 204)
        Me.btnMediaLoad.Name = "btnMediaLoad"
        Me.btnMediaLoad.Size = New System.Drawing.Size(48, 48)
        Me.btnMediaLoad.TabIndex = 24
        Me.btnMediaLoad.UseVisualStyleBackColor = True
        Me.btnMediaLoad.Visible = False
        '
        'lblFileSize
        '
        Me.lblFileSize.AutoSize = True
        Me.lblFileSize.Location = New System.Drawing.Point(409, 86)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(45, 13)
        Me.lblFileSize.TabIndex = 23
        Me.lblFileSize.Text = "Label24"
        '
        'lblLastSaved
        '
        Me.lblLastSaved.AutoSize = True
        Me.lblLastSaved.Location = New System.Drawing.Point(198, 112)
        Me.lblLastSaved.Name = "lblLastSaved"
        Me.lblLastSaved.Size = New System.Drawing.Size(45, 13)
        Me.lblLastSaved.TabIndex = 22
        Me.lblLastSaved.Text = "Label23"
        '
        'lblCreationDate
        '
        Me.lblCreationDate.AutoSize = True
        Me.lblCreationDate.Location = New System.Drawing.Point(198, 86)
        Me.lblCreationDate.Name = "lblCreationDate"
        Me.lblCreationDate.Size = New System.Drawing.Size(45, 13)
        Me.lblCreationDate.TabIndex = 21
        Me.lblCreationDate.Text = "Label22"
        '
        'lblPath
        '
        Me.lblPath.AutoSize = True
        Me.lblPath.Location = New System.Drawing.Point(198, 60)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(45, 13)
        Me.lblPath.TabIndex = 20
        Me.lblPath.Text = "Label21"
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(198, 34)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(45, 13)
        Me.lblFileName.TabIndex = 19
        Me.lblFileName.Text = "Label20"
        '
        'btnDocPreview
        '
        Me.btnDocPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDocPreview.BackgroundImage = My.Resources.Resources.grp_image_preview
        Me.btnDocPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDocPreview.Location = New System.Drawing.Point(719, 150)
        Me.btnDocPreview.Name = "btnDocPreview"
        Me.btnDocPreview.Size = New System.Drawing.Size(48, 48)
        Me.btnDocPreview.TabIndex = 18
        Me.btnDocPreview.UseVisualStyleBackColor = True
        Me.btnDocPreview.Visible = False
        '
        'tabProjectInfo
        '
        Me.tabProjectInfo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabProjectInfo.Controls.Add(Me.btnHelp2)
        Me.tabProjectInfo.Controls.Add(Me.lblConvertedDate)
        Me.tabProjectInfo.Controls.Add(Me.lblUnderstoodDate)
        Me.tabProjectInfo.Controls.Add(Me.lblActPlaceSubdivision)
        Me.tabProjectInfo.Controls.Add(Me.lblActPlaceDisplayFullName)
        Me.tabProjectInfo.Controls.Add(Me.txtActPlaceSubdivision)
        Me.tabProjectInfo.Controls.Add(Me.btnPlaceFind)
        Me.tabProjectInfo.Controls.Add(Me.btnNewUserSearch)
        Me.tabProjectInfo.Controls.Add(Me.lblNewAuthorTitle)
        Me.tabProjectInfo.Controls.Add(Me.btnAuthorModify)
        Me.tabProjectInfo.Controls.Add(Me.btnNewAuthorCancel)
        Me.tabProjectInfo.Controls.Add(Me.btnNewAuthorValidate)
        Me.tabProjectInfo.Controls.Add(Me.btnAuthorRemove)
        Me.tabProjectInfo.Controls.Add(Me.btnAuthorAdd)
        Me.tabProjectInfo.Controls.Add(Me.btnAuthorDown)
        Me.tabProjectInfo.Controls.Add(Me.btnAuthorUp)
        Me.tabProjectInfo.Controls.Add(Me.usrCitySearch)
        Me.tabProjectInfo.Controls.Add(Me.usrCoordNewAuthor)
        Me.tabProjectInfo.Controls.Add(Me.lstAuthor)
        Me.tabProjectInfo.Controls.Add(Me.lblPlace)
        Me.tabProjectInfo.Controls.Add(Me.lblAuthors)
        Me.tabProjectInfo.Controls.Add(Me.lblActTypeField)
        Me.tabProjectInfo.Controls.Add(Me.cmbActType)
        Me.tabProjectInfo.Controls.Add(Me.txtDocumentDate)
        Me.tabProjectInfo.Controls.Add(Me.lblDocumentDateField)
        Me.tabProjectInfo.Controls.Add(Me.usrActPlace)
        Me.tabProjectInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabProjectInfo.Name = "tabProjectInfo"
        Me.tabProjectInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProjectInfo.Size = New System.Drawing.Size(773, 432)
        Me.tabProjectInfo.TabIndex = 1
        Me.tabProjectInfo.Text = "Description du projet"
        '
        'btnHelp2
        '
        Me.btnHelp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp2.Image = My.Resources.Resources.grp_Help
        Me.btnHelp2.Location = New System.Drawing.Point(711, 4)
        Me.btnHelp2.Name = "btnHelp2"
        Me.btnHelp2.Size = New System.Drawing.Size(56, 56)
        Me.btnHelp2.TabIndex = 48
        Me.btnHelp2.UseVisualStyleBackColor = True
        Me.btnHelp2.Visible = False
        '
        'lblConvertedDate
        '
        Me.lblConvertedDate.AutoSize = True
        Me.lblConvertedDate.Location = New System.Drawing.Point(465, 39)
        Me.lblConvertedDate.Name = "lblConvertedDate"
        Me.lblConvertedDate.Size = New System.Drawing.Size(31, 13)
        Me.lblConvertedDate.TabIndex = 47
        Me.lblConvertedDate.Text = "conv"
        '
        'lblUnderstoodDate
        '
        Me.lblUnderstoodDate.AutoSize = True
        Me.lblUnderstoodDate.Location = New System.Drawing.Point(465, 26)
        Me.lblUnderstoodDate.Name = "lblUnderstoodDate"
        Me.lblUnderstoodDate.Size = New System.Drawing.Size(34, 13)
        Me.lblUnderstoodDate.TabIndex = 46
        Me.lblUnderstoodDate.Text = "under"
        '
        'lblActPlaceSubdivision
        '
        Me.lblActPlaceSubdivision.AutoSize = True
        Me.lblActPlaceSubdivision.Location = New System.Drawing.Point(461, 74)
        Me.lblActPlaceSubdivision.Name = "lblActPlaceSubdivision"
        Me.lblActPlaceSubdivision.Size = New System.Drawing.Size(61, 13)
        Me.lblActPlaceSubdivision.TabIndex = 43
        Me.lblActPlaceSubdivision.Text = "Subdivision"
        '
        'lblActPlaceDisplayFullName
        '
        Me.lblActPlaceDisplayFullName.AutoSize = True
        Me.lblActPlaceDisplayFullName.Location = New System.Drawing.Point(115, 74)
        Me.lblActPlaceDisplayFullName.Name = "lblActPlaceDisplayFullName"
        Me.lblActPlaceDisplayFullName.Size = New System.Drawing.Size(0, 13)
        Me.lblActPlaceDisplayFullName.TabIndex = 42
        '
        'txtActPlaceSubdivision
        '
        Me.txtActPlaceSubdivision.Location = New System.Drawing.Point(464, 92)
        Me.txtActPlaceSubdivision.Name = "txtActPlaceSubdivision"
        Me.txtActPlaceSubdivision.Size = New System.Drawing.Size(303, 20)
        Me.txtActPlaceSubdivision.TabIndex = 41
        '
        'btnPlaceFind
        '
        Me.btnPlaceFind.BackgroundImage = My.Resources.Resources.grp_earth_find
        Me.btnPlaceFind.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPlaceFind.Location = New System.Drawing.Point(61, 92)
        Me.btnPlaceFind.Name = "btnPlaceFind"
        Me.btnPlaceFind.Size = New System.Drawing.Size(50, 50)
        Me.btnPlaceFind.TabIndex = 39
        Me.btnPlaceFind.UseVisualStyleBackColor = True
        '
        'btnNewUserSearch
        '
        Me.btnNewUserSearch.BackgroundImage = My.Resources.Resources.grp_user1_view
        Me.btnNewUserSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNewUserSearch.Location = New System.Drawing.Point(636, 118)
        Me.btnNewUserSearch.Name = "btnNewUserSearch"
        Me.btnNewUserSearch.Size = New System.Drawing.Size(50, 50)
        Me.btnNewUserSearch.TabIndex = 38
        Me.btnNewUserSearch.UseVisualStyleBackColor = True
        Me.btnNewUserSearch.Visible = False
        '
        'lblNewAuthorTitle
        '
        Me.lblNewAuthorTitle.AutoSize = True
        Me.lblNewAuthorTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewAuthorTitle.Location = New System.Drawing.Point(24, 74)
        Me.lblNewAuthorTitle.Name = "lblNewAuthorTitle"
        Me.lblNewAuthorTitle.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblNewAuthorTitle.Size = New System.Drawing.Size(84, 13)
        Me.lblNewAuthorTitle.TabIndex = 37
        Me.lblNewAuthorTitle.Text = "Rédacteur de"
        Me.lblNewAuthorTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNewAuthorTitle.Visible = False
        '
        'btnAuthorModify
        '
        Me.btnAuthorModify.BackgroundImage = My.Resources.Resources.grp_user1_refresh
        Me.btnAuthorModify.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAuthorModify.Location = New System.Drawing.Point(9, 301)
        Me.btnAuthorModify.Name = "btnAuthorModify"
        Me.btnAuthorModify.Size = New System.Drawing.Size(50, 50)
        Me.btnAuthorModify.TabIndex = 36
        Me.btnAuthorModify.UseVisualStyleBackColor = True
        Me.btnAuthorModify.Visible = False
        '
        'btnNewAuthorCancel
        '
        Me.btnNewAuthorCancel.BackgroundImage = My.Resources.Resources.grp_user1_delete
        Me.btnNewAuthorCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnNewAuthorCancel.Location = New System.Drawing.Point(636, 290)
        Me.btnNewAuthorCancel.Name = "btnNewAuthorCancel"
        Me.btnNewAuthorCancel.Size = New System.Drawing.Size(50, 50)
        Me.btnNewAuthorCancel.TabIndex = 35
        Me.btnNewAuthorCancel.UseVisualStyleBackColor = True
        Me.btnNewAuthorCancel.Visible = False
        '
        'btnNewAuthorValidate
        '
        Me.btnNewAuthorValidate.BackgroundImage = My.Resources.Resources.grp_user1_preferences
        Me.btnNewAuthorValidate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnNewAuthorValidate.Location = New System.Drawing.Point(636, 62)
        Me.btnNewAuthorValidate.Name = "btnNewAuthorValidate"
        Me.btnNewAuthorValidate.Size = New System.Drawing.Size(50, 50)
        Me.btnNewAuthorValidate.TabIndex = 34
        Me.btnNewAuthorValidate.UseVisualStyleBackColor = True
        Me.btnNewAuthorValidate.Visible = False
        '
        'btnAuthorRemove
        '
        Me.btnAuthorRemove.BackgroundImage = My.Resources.Resources.grp_user1_delete
        Me.btnAuthorRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAuthorRemove.Location = New System.Drawing.Point(62, 357)
        Me.btnAuthorRemove.Name = "btnAuthorRemove"
        Me.btnAuthorRemove.Size = New System.Drawing.Size(50, 50)
        Me.btnAuthorRemove.TabIndex = 32
        Me.btnAuthorRemove.UseVisualStyleBackColor = True
        Me.btnAuthorRemove.Visible = False
        '
        'btnAuthorAdd
        '
        Me.btnAuthorAdd.BackgroundImage = My.Resources.Resources.grp_user1_add
        Me.btnAuthorAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAuthorAdd.Location = New System.Drawing.Point(62, 301)
        Me.btnAuthorAdd.Name = "btnAuthorAdd"
        Me.btnAuthorAdd.Size = New System.Drawing.Size(50, 50)
        Me.btnAuthorAdd.TabIndex = 31
        Me.btnAuthorAdd.UseVisualStyleBackColor = True
        '
        'btnAuthorDown
        '
        Me.btnAuthorDown.Image = My.Resources.Resources.grp_arrow_down_green
        Me.btnAuthorDown.Location = New System.Drawing.Point(717, 357)
        Me.btnAuthorDown.Name = "btnAuthorDown"
        Me.btnAuthorDown.Size = New System.Drawing.Size(52, 52)
        Me.btnAuthorDown.TabIndex = 30
        Me.btnAuthorDown.UseVisualStyleBackColor = True
        Me.btnAuthorDown.Visible = False
        '
        'btnAuthorUp
        '
        Me.btnAuthorUp.Image = My.Resources.Resources.grp_arrow_up_green
        Me.btnAuthorUp.Location = New System.Drawing.Point(717, 301)
        Me.btnAuthorUp.Name = "btnAuthorUp"
        Me.btnAuthorUp.Size = New System.Drawing.Size(52, 52)
        Me.btnAuthorUp.TabIndex = 29
        Me.btnAuthorUp.UseVisualStyleBackColor = True
        Me.btnAuthorUp.Visible = False
        '
        'usrCitySearch
        '
        Me.usrCitySearch.Location = New System.Drawing.Point(118, 76)
        Me.usrCitySearch.Name = "usrCitySearch"
        Me.usrCitySearch.Size = New System.Drawing.Size(341, 190)
        Me.usrCitySearch.TabIndex = 45
        Me.usrCitySearch.useSearchButton = False
        '
        'usrCoordNewAuthor
        '
        Me.usrCoordNewAuthor.authorInformations = CoordEditNewAuthorInformations
        Me.usrCoordNewAuthor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.usrCoordNewAuthor.isReadOnly = False
        Me.usrCoordNewAuthor.Location = New System.Drawing.Point(692, 12)
        Me.usrCoordNewAuthor.Name = "usrCoordNewAuthor"
        Me.usrCoordNewAuthor.Size = New System.Drawing.Size(512, 278)
        Me.usrCoordNewAuthor.TabIndex = 33
        Me.usrCoordNewAuthor.Visible = False
        '
        'lstAuthor
        '
        Me.lstAuthor.FormattingEnabled = True
        Me.lstAuthor.Location = New System.Drawing.Point(118, 301)
        Me.lstAuthor.Name = "lstAuthor"
        Me.lstAuthor.Size = New System.Drawing.Size(593, 108)
        Me.lstAuthor.TabIndex = 25
        Me.lstAuthor.Visible = False
        '
        'lblPlace
        '
        Me.lblPlace.AutoSize = True
        Me.lblPlace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlace.Location = New System.Drawing.Point(74, 74)
        Me.lblPlace.Name = "lblPlace"
        Me.lblPlace.Size = New System.Drawing.Size(31, 13)
        Me.lblPlace.TabIndex = 24
        Me.lblPlace.Text = "Lieu"
        '
        'lblAuthors
        '
        Me.lblAuthors.AutoSize = True
        Me.lblAuthors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthors.Location = New System.Drawing.Point(6, 285)
        Me.lblAuthors.Name = "lblAuthors"
        Me.lblAuthors.Size = New System.Drawing.Size(186, 13)
        Me.lblAuthors.TabIndex = 22
        Me.lblAuthors.Text = "Rédacteur(s) de la transcription"
        '
        'usrActPlace
        '
        Me.usrActPlace.Location = New System.Drawing.Point(636, 174)
        Me.usrActPlace.Name = "usrActPlace"
        Me.usrActPlace.Size = New System.Drawing.Size(484, 209)
        Me.usrActPlace.TabIndex = 23
        Me.usrActPlace.Visible = False
        '
        'tabSourceInfo
        '
        Me.tabSourceInfo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabSourceInfo.Controls.Add(Me.btnHelp3)
        Me.tabSourceInfo.Controls.Add(Me.btnDocDealerFind)
        Me.tabSourceInfo.Controls.Add(Me.chkUnknownCollectDate)
        Me.tabSourceInfo.Controls.Add(Me.lblProvidedBy)
        Me.tabSourceInfo.Controls.Add(Me.lblOriginTitle)
        Me.tabSourceInfo.Controls.Add(Me.cmbDocSource)
        Me.tabSourceInfo.Controls.Add(Me.lblDateCollected)
        Me.tabSourceInfo.Controls.Add(Me.dtpCollected)
        Me.tabSourceInfo.Controls.Add(Me.txtViewsNumber)
        Me.tabSourceInfo.Controls.Add(Me.lblViewNumbersTitle)
        Me.tabSourceInfo.Controls.Add(Me.lblRefTitle)
        Me.tabSourceInfo.Controls.Add(Me.txtFolioNumber)
        Me.tabSourceInfo.Controls.Add(Me.txtDocIndexation)
        Me.tabSourceInfo.Controls.Add(Me.lblFolioNumberTitle)
        Me.tabSourceInfo.Controls.Add(Me.usrDocDealer)
        Me.tabSourceInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabSourceInfo.Name = "tabSourceInfo"
        Me.tabSourceInfo.Size = New System.Drawing.Size(773, 432)
        Me.tabSourceInfo.TabIndex = 2
        Me.tabSourceInfo.Text = "Provenance des documents"
        '
        'btnHelp3
        '
        Me.btnHelp3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp3.Image = My.Resources.Resources.grp_Help
        Me.btnHelp3.Location = New System.Drawing.Point(3, 373)
        Me.btnHelp3.Name = "btnHelp3"
        Me.btnHelp3.Size = New System.Drawing.Size(56, 56)
        Me.btnHelp3.TabIndex = 40
        Me.btnHelp3.UseVisualStyleBackColor = True
        Me.btnHelp3.Visible = False
        '
        'btnDocDealerFind
        '
        Me.btnDocDealerFind.BackgroundImage = My.Resources.Resources.grp_user1_view
        Me.btnDocDealerFind.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDocDealerFind.Location = New System.Drawing.Point(712, 109)
        Me.btnDocDealerFind.Name = "btnDocDealerFind"
        Me.btnDocDealerFind.Size = New System.Drawing.Size(50, 50)
        Me.btnDocDealerFind.TabIndex = 39
        Me.btnDocDealerFind.UseVisualStyleBackColor = True
        '
        'chkUnknownCollectDate
        '
        Me.chkUnknownCollectDate.AutoSize = True
        Me.chkUnknownCollectDate.Location = New System.Drawing.Point(458, 20)
        Me.chkUnknownCollectDate.Name = "chkUnknownCollectDate"
        Me.chkUnknownCollectDate.Size = New System.Drawing.Size(151, 17)
        Me.chkUnknownCollectDate.TabIndex = 18
        Me.chkUnknownCollectDate.Text = "Date de collecte inconnue"
        Me.chkUnknownCollectDate.UseVisualStyleBackColor = True
        '
        'lblProvidedBy
        '
        Me.lblProvidedBy.AutoSize = True
        Me.lblProvidedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvidedBy.Location = New System.Drawing.Point(64, 109)
        Me.lblProvidedBy.Name = "lblProvidedBy"
        Me.lblProvidedBy.Size = New System.Drawing.Size(126, 13)
        Me.lblProvidedBy.TabIndex = 16
        Me.lblProvidedBy.Text = "Document fourni par:"
        '
        'lblOriginTitle
        '
        Me.lblOriginTitle.AutoSize = True
        Me.lblOriginTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOriginTitle.Location = New System.Drawing.Point(51, 19)
        Me.lblOriginTitle.Name = "lblOriginTitle"
        Me.lblOriginTitle.Size = New System.Drawing.Size(47, 13)
        Me.lblOriginTitle.TabIndex = 14
        Me.lblOriginTitle.Text = "Origine"
        '
        'cmbDocSource
        '
        Me.cmbDocSource.FormattingEnabled = True
        Me.cmbDocSource.Items.AddRange(New Object() {"Photo numérique d'après document original", "Photo numérique transmise par internaute", "Photo numérique téléchargée depuis un site", "Document familial numérisé"})
        Me.cmbDocSource.Location = New System.Drawing.Point(104, 16)
        Me.cmbDocSource.Name = "cmbDocSource"
        Me.cmbDocSource.Size = New System.Drawing.Size(341, 21)
        Me.cmbDocSource.TabIndex = 15
        '
        'usrDocDealer
        '
        Me.usrDocDealer.authorInformations = CoordDocDealerInformations
        Me.usrDocDealer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.usrDocDealer.isReadOnly = False
        Me.usrDocDealer.Location = New System.Drawing.Point(196, 109)
        Me.usrDocDealer.Name = "usrDocDealer"
        Me.usrDocDealer.Size = New System.Drawing.Size(510, 278)
        Me.usrDocDealer.TabIndex = 17
        '
        'tabUserAdds
        '
        Me.tabUserAdds.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabUserAdds.Controls.Add(Me.pnlTxtZoom)
        Me.tabUserAdds.Controls.Add(Me.pnlTextEditor)
        Me.tabUserAdds.Location = New System.Drawing.Point(4, 22)
        Me.tabUserAdds.Name = "tabUserAdds"
        Me.tabUserAdds.Size = New System.Drawing.Size(773, 432)
        Me.tabUserAdds.TabIndex = 3
        Me.tabUserAdds.Text = "Informations supplémentaires"
        '
        'pnlTxtZoom
        '
        Me.pnlTxtZoom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pnlTxtZoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTxtZoom.Controls.Add(Me.eSlTextZoom)
        Me.pnlTxtZoom.Location = New System.Drawing.Point(3, 380)
        Me.pnlTxtZoom.Name = "pnlTxtZoom"
        Me.pnlTxtZoom.Size = New System.Drawing.Size(730, 49)
        Me.pnlTxtZoom.TabIndex = 9
        '
        'eSlTextZoom
        '
        Me.eSlTextZoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eSlTextZoom.decimalPoint = 0
        Me.eSlTextZoom.displayMode = 1
        Me.eSlTextZoom.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eSlTextZoom.Location = New System.Drawing.Point(3, 3)
        Me.eSlTextZoom.maximum = 400
        Me.eSlTextZoom.minimum = 50
        Me.eSlTextZoom.Name = "eSlTextZoom"
        Me.eSlTextZoom.pText = "Zoom texte"
        Me.eSlTextZoom.ResetByClick = True
        Me.eSlTextZoom.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eSlTextZoom.Size = New System.Drawing.Size(251, 42)
        Me.eSlTextZoom.smallChange = 5
        Me.eSlTextZoom.TabIndex = 7
        Me.eSlTextZoom.tickFrequency = 10
        Me.eSlTextZoom.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eSlTextZoom.value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'tabFormatSetup
        '
        Me.tabFormatSetup.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabFormatSetup.Controls.Add(Me.btnHelp5)
        Me.tabFormatSetup.Controls.Add(Me.btnSelectionInvert)
        Me.tabFormatSetup.Controls.Add(Me.btnUnSelectAll)
        Me.tabFormatSetup.Controls.Add(Me.btnSelectAll)
        Me.tabFormatSetup.Controls.Add(Me.Label9)
        Me.tabFormatSetup.Controls.Add(Me.chkCategories)
        Me.tabFormatSetup.Controls.Add(Me.Label6)
        Me.tabFormatSetup.Controls.Add(Me.txtProjectTitle)
        Me.tabFormatSetup.Controls.Add(Me.rtfPreview)
        Me.tabFormatSetup.Controls.Add(Me.lblProjectTitle)
        Me.tabFormatSetup.Controls.Add(Me.lblFieldContents)
        Me.tabFormatSetup.Controls.Add(Me.chkDisplayEmptyFields)
        Me.tabFormatSetup.Controls.Add(Me.chkDisplayFields)
        Me.tabFormatSetup.Controls.Add(Me.btnFieldFont)
        Me.tabFormatSetup.Controls.Add(Me.btnTitleRight)
        Me.tabFormatSetup.Controls.Add(Me.btnTitleCenter)
        Me.tabFormatSetup.Controls.Add(Me.btnTitleLeft)
        Me.tabFormatSetup.Controls.Add(Me.btnTitleFontColor)
        Me.tabFormatSetup.Controls.Add(Me.btnTitleFont)
        Me.tabFormatSetup.Controls.Add(Me.btnFieldsContentFontColor)
        Me.tabFormatSetup.Controls.Add(Me.btnFieldsContentFont)
        Me.tabFormatSetup.Controls.Add(Me.btnFieldsColor)
        Me.tabFormatSetup.Location = New System.Drawing.Point(4, 22)
        Me.tabFormatSetup.Name = "tabFormatSetup"
        Me.tabFormatSetup.Size = New System.Drawing.Size(773, 432)
        Me.tabFormatSetup.TabIndex = 4
        Me.tabFormatSetup.Text = "Rédaction automatique"
        '
        'btnHelp5
        '
        Me.btnHelp5.Image = My.Resources.Resources.grp_Help
        Me.btnHelp5.Location = New System.Drawing.Point(6, 129)
        Me.btnHelp5.Name = "btnHelp5"
        Me.btnHelp5.Size = New System.Drawing.Size(56, 56)
        Me.btnHelp5.TabIndex = 30
        Me.btnHelp5.UseVisualStyleBackColor = True
        Me.btnHelp5.Visible = False
        '
        'btnSelectionInvert
        '
        Me.btnSelectionInvert.Location = New System.Drawing.Point(308, 92)
        Me.btnSelectionInvert.Name = "btnSelectionInvert"
        Me.btnSelectionInvert.Size = New System.Drawing.Size(125, 23)
        Me.btnSelectionInvert.TabIndex = 29
        Me.btnSelectionInvert.Text = "Inverser la sélection"
        Me.btnSelectionInvert.UseVisualStyleBackColor = True
        '
        'btnUnSelectAll
        '
        Me.btnUnSelectAll.Location = New System.Drawing.Point(308, 63)
        Me.btnUnSelectAll.Name = "btnUnSelectAll"
        Me.btnUnSelectAll.Size = New System.Drawing.Size(125, 23)
        Me.btnUnSelectAll.TabIndex = 28
        Me.btnUnSelectAll.Text = "Tout déselectionner"
        Me.btnUnSelectAll.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(308, 34)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(125, 23)
        Me.btnSelectAll.TabIndex = 27
        Me.btnSelectAll.Text = "Tout sélectionner"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(305, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 13)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Catégories à imprimer"
        '
        'chkCategories
        '
        Me.chkCategories.FormattingEnabled = True
        Me.chkCategories.Items.AddRange(New Object() {"Titre du projet", "Type d'acte", "Date de l'acte", "Lieu de l'acte", "Image(s) associée(s)", "Auteur(s) - Informations résumées", "Auteur(s) - Informations complètes", "Origine du document", "Date de collecte", "Fournisseur du document - Informations résumées", "Fournisseur du document - Informations complètes", "Numéro(s) de vue", "Numéro(s) de folio ", "Informations supplémentaires"})
        Me.chkCategories.Location = New System.Drawing.Point(460, 10)
        Me.chkCategories.Name = "chkCategories"
        Me.chkCategories.Size = New System.Drawing.Size(294, 169)
        Me.chkCategories.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 214)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(209, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Aperçu de la rédaction automatique"
        '
        'txtProjectTitle
        '
        Me.txtProjectTitle.Location = New System.Drawing.Point(6, 191)
        Me.txtProjectTitle.Name = "txtProjectTitle"
        Me.txtProjectTitle.Size = New System.Drawing.Size(748, 20)
        Me.txtProjectTitle.TabIndex = 23
        '
        'rtfPreview
        '
        Me.rtfPreview.BackColor = System.Drawing.Color.White
        Me.rtfPreview.Location = New System.Drawing.Point(3, 230)
        Me.rtfPreview.Name = "rtfPreview"
        Me.rtfPreview.ReadOnly = True
        Me.rtfPreview.Size = New System.Drawing.Size(767, 199)
        Me.rtfPreview.TabIndex = 15
        Me.rtfPreview.Text = ""
        '
        'lblProjectTitle
        '
        Me.lblProjectTitle.AutoSize = True
        Me.lblProjectTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectTitle.Location = New System.Drawing.Point(97, 155)
        Me.lblProjectTitle.Name = "lblProjectTitle"
        Me.lblProjectTitle.Size = New System.Drawing.Size(87, 13)
        Me.lblProjectTitle.TabIndex = 7
        Me.lblProjectTitle.Text = "Titre du projet"
        '
        'lblFieldContents
        '
        Me.lblFieldContents.AutoSize = True
        Me.lblFieldContents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFieldContents.Location = New System.Drawing.Point(59, 97)
        Me.lblFieldContents.Name = "lblFieldContents"
        Me.lblFieldContents.Size = New System.Drawing.Size(125, 13)
        Me.lblFieldContents.TabIndex = 4
        Me.lblFieldContents.Text = "Contenu des champs"
        '
        'chkDisplayEmptyFields
        '
        Me.chkDisplayEmptyFields.AutoSize = True
        Me.chkDisplayEmptyFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisplayEmptyFields.Location = New System.Drawing.Point(13, 38)
        Me.chkDisplayEmptyFields.Name = "chkDisplayEmptyFields"
        Me.chkDisplayEmptyFields.Size = New System.Drawing.Size(171, 17)
        Me.chkDisplayEmptyFields.TabIndex = 3
        Me.chkDisplayEmptyFields.Text = "Afficher les champs vides"
        Me.chkDisplayEmptyFields.UseVisualStyleBackColor = True
        Me.chkDisplayEmptyFields.Visible = False
        '
        'chkDisplayFields
        '
        Me.chkDisplayFields.AutoSize = True
        Me.chkDisplayFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisplayFields.Location = New System.Drawing.Point(3, 10)
        Me.chkDisplayFields.Name = "chkDisplayFields"
        Me.chkDisplayFields.Size = New System.Drawing.Size(198, 17)
        Me.chkDisplayFields.TabIndex = 0
        Me.chkDisplayFields.Text = "Afficher les libellés de champs"
        Me.chkDisplayFields.UseVisualStyleBackColor = True
        '
        'btnFieldFont
        '
        Me.btnFieldFont.BackgroundImage = My.Resources.Resources.grp_font
        Me.btnFieldFont.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFieldFont.Location = New System.Drawing.Point(190, 29)
        Me.btnFieldFont.Name = "btnFieldFont"
        Me.btnFieldFont.Size = New System.Drawing.Size(48, 48)
        Me.btnFieldFont.TabIndex = 1
        Me.btnFieldFont.UseVisualStyleBackColor = True
        Me.btnFieldFont.Visible = False
        '
        'btnTitleRight
        '
        Me.btnTitleRight.BackgroundImage = My.Resources.Resources.grp_text_align_right
        Me.btnTitleRight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTitleRight.Location = New System.Drawing.Point(406, 137)
        Me.btnTitleRight.Name = "btnTitleRight"
        Me.btnTitleRight.Size = New System.Drawing.Size(48, 48)
        Me.btnTitleRight.TabIndex = 22
        Me.btnTitleRight.UseVisualStyleBackColor = True
        '
        'btnTitleCenter
        '
        Me.btnTitleCenter.BackgroundImage = My.Resources.Resources.grp_text_align_center
        Me.btnTitleCenter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTitleCenter.Location = New System.Drawing.Point(352, 137)
        Me.btnTitleCenter.Name = "btnTitleCenter"
        Me.btnTitleCenter.Size = New System.Drawing.Size(48, 48)
        Me.btnTitleCenter.TabIndex = 21
        Me.btnTitleCenter.UseVisualStyleBackColor = True
        '
        'btnTitleLeft
        '
        Me.btnTitleLeft.BackgroundImage = My.Resources.Resources.grp_text_align_left
        Me.btnTitleLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTitleLeft.Location = New System.Drawing.Point(298, 137)
        Me.btnTitleLeft.Name = "btnTitleLeft"
        Me.btnTitleLeft.Size = New System.Drawing.Size(48, 48)
        Me.btnTitleLeft.TabIndex = 20
        Me.btnTitleLeft.UseVisualStyleBackColor = True
        '
        'btnTitleFontColor
        '
        Me.btnTitleFontColor.BackgroundImage = My.Resources.Resources.grp_palette_text
        Me.btnTitleFontColor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTitleFontColor.Location = New System.Drawing.Point(244, 137)
        Me.btnTitleFontColor.Name = "btnTitleFontColor"
        Me.btnTitleFontColor.Size = New System.Drawing.Size(48, 48)
        Me.btnTitleFontColor.TabIndex = 19
        Me.btnTitleFontColor.UseVisualStyleBackColor = True
        '
        'btnTitleFont
        '
        Me.btnTitleFont.BackgroundImage = My.Resources.Resources.grp_font
        Me.btnTitleFont.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTitleFont.Location = New System.Drawing.Point(190, 137)
        Me.btnTitleFont.Name = "btnTitleFont"
        Me.btnTitleFont.Size = New System.Drawing.Size(48, 48)
        Me.btnTitleFont.TabIndex = 18
        Me.btnTitleFont.UseVisualStyleBackColor = True
        '
        'btnFieldsContentFontColor
        '
        Me.btnFieldsContentFontColor.BackgroundImage = My.Resources.Resources.grp_palette_text
        Me.btnFieldsContentFontColor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFieldsContentFontColor.Location = New System.Drawing.Point(244, 83)
        Me.btnFieldsContentFontColor.Name = "btnFieldsContentFontColor"
        Me.btnFieldsContentFontColor.Size = New System.Drawing.Size(48, 48)
        Me.btnFieldsContentFontColor.TabIndex = 17
        Me.btnFieldsContentFontColor.UseVisualStyleBackColor = True
        '
        'btnFieldsContentFont
        '
        Me.btnFieldsContentFont.BackgroundImage = My.Resources.Resources.grp_font
        Me.btnFieldsContentFont.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFieldsContentFont.Location = New System.Drawing.Point(190, 83)
        Me.btnFieldsContentFont.Name = "btnFieldsContentFont"
        Me.btnFieldsContentFont.Size = New System.Drawing.Size(48, 48)
        Me.btnFieldsContentFont.TabIndex = 16
        Me.btnFieldsContentFont.UseVisualStyleBackColor = True
        '
        'btnFieldsColor
        '
        Me.btnFieldsColor.BackgroundImage = My.Resources.Resources.grp_palette_text
        Me.btnFieldsColor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFieldsColor.Location = New System.Drawing.Point(244, 29)
        Me.btnFieldsColor.Name = "btnFieldsColor"
        Me.btnFieldsColor.Size = New System.Drawing.Size(48, 48)
        Me.btnFieldsColor.TabIndex = 2
        Me.btnFieldsColor.UseVisualStyleBackColor = True
        Me.btnFieldsColor.Visible = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(637, 482)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 17
        Me.btnExport.Text = "Exporter"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'frmDocumentInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(805, 517)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.tabInfos)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(802, 470)
        Me.Name = "frmDocumentInfo"
        Me.Text = "Champollion 2.0 - Informations sur le document"
        Me.pnlTextEditor.ResumeLayout(False)
        Me.tStripUserAdds.ResumeLayout(False)
        Me.tStripUserAdds.PerformLayout()
        Me.tabInfos.ResumeLayout(False)
        Me.tabFileInfo.ResumeLayout(False)
        Me.tabFileInfo.PerformLayout()
        Me.tabProjectInfo.ResumeLayout(False)
        Me.tabProjectInfo.PerformLayout()
        Me.tabSourceInfo.ResumeLayout(False)
        Me.tabSourceInfo.PerformLayout()
        Me.tabUserAdds.ResumeLayout(False)
        Me.pnlTxtZoom.ResumeLayout(False)
        Me.tabFormatSetup.ResumeLayout(False)
        Me.tabFormatSetup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
