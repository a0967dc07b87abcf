Partial Class frmLanguagesDictionnary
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLanguagesDictionnary))
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Nom", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Nom", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "")}, -1)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Affichage", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Affichage", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "")}, -1)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Etendue", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Etendue", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "")}, -1)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Vivacité", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Vivacité", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "")}, -1)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Code", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Code", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "")}, -1)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Groupe", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Groupe", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "")}, -1)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Source", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Source", System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "")}, -1)
        Me.pnlDown = New System.Windows.Forms.Panel()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnChoose = New System.Windows.Forms.Button()
        Me.pnlStatus = New System.Windows.Forms.Panel()
        Me.strStatus = New System.Windows.Forms.StatusStrip()
        Me.tsEntriesCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsSelectionCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsFamiliesCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lvLanguages = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tStripMain = New System.Windows.Forms.ToolStrip()
        Me.lblSearch = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.cmbFilters = New System.Windows.Forms.ToolStripComboBox()
        Me.cmbFilter2 = New System.Windows.Forms.ToolStripComboBox()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnLanguageDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnLanguageCopy = New System.Windows.Forms.ToolStripButton()
        Me.btnLanguageCompare = New System.Windows.Forms.ToolStripButton()
        Me.btnHistoryDisplay = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnWebSearch = New System.Windows.Forms.ToolStripSplitButton()
        Me.btnUpgrade = New System.Windows.Forms.ToolStripButton()
        Me.btnTranslate = New System.Windows.Forms.ToolStripButton()
        Me.txtLanguageCode = New System.Windows.Forms.TextBox()
        Me.lblLanguageCode = New System.Windows.Forms.Label()
        Me.txtLanguageName = New System.Windows.Forms.TextBox()
        Me.lblLanguageName = New System.Windows.Forms.Label()
        Me.cmbLanguageLife = New System.Windows.Forms.ComboBox()
        Me.lblLanguageLife = New System.Windows.Forms.Label()
        Me.lblLanguageExtension = New System.Windows.Forms.Label()
        Me.cmbLanguageExtent = New System.Windows.Forms.ComboBox()
        Me.lblLanguageFamily = New System.Windows.Forms.Label()
        Me.cmbLanguageParent = New System.Windows.Forms.ComboBox()
        Me.lblLanguageSource = New System.Windows.Forms.Label()
        Me.tabView = New System.Windows.Forms.TabControl()
        Me.tabInfos = New System.Windows.Forms.TabPage()
        Me.rtbInfoLanguage = New System.Windows.Forms.RichTextBox()
        Me.lblCodeSuggestion = New System.Windows.Forms.Label()
        Me.pnlEntryHistory = New System.Windows.Forms.Panel()
        Me.btnHistoryHide = New System.Windows.Forms.Button()
        Me.btnDeleteEntry = New System.Windows.Forms.Button()
        Me.btnRestoreEntry = New System.Windows.Forms.Button()
        Me.lvInfos = New System.Windows.Forms.ListView()
        Me.clnDummy = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clnFieldName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clnField = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnSeekFamily = New System.Windows.Forms.Button()
        Me.lblLanguageGroupSearch = New System.Windows.Forms.Label()
        Me.txtParentLanguageSearch = New System.Windows.Forms.TextBox()
        Me.lblDisplayedName = New System.Windows.Forms.Label()
        Me.btnLanguageCancel = New System.Windows.Forms.Button()
        Me.btnSaveEntry = New System.Windows.Forms.Button()
        Me.tabSimilar = New System.Windows.Forms.TabControl()
        Me.tabSynonyms = New System.Windows.Forms.TabPage()
        Me.lstSynonyms = New System.Windows.Forms.ListBox()
        Me.btnSynonymAdd = New System.Windows.Forms.Button()
        Me.btnSynonymDelete = New System.Windows.Forms.Button()
        Me.tabDoublons = New System.Windows.Forms.TabPage()
        Me.lstDoublons = New System.Windows.Forms.ListBox()
        Me.tabCousins = New System.Windows.Forms.TabPage()
        Me.lstCousins = New System.Windows.Forms.ListBox()
        Me.tabEntryHistory = New System.Windows.Forms.TabPage()
        Me.lvEntryHistory = New System.Windows.Forms.ListView()
        Me.clnVersionNumber = New System.Windows.Forms.ColumnHeader()
        Me.clnVersionDate = New System.Windows.Forms.ColumnHeader()
        Me.clnVersionName = New System.Windows.Forms.ColumnHeader()
        Me.lblLanguageSourceField = New System.Windows.Forms.Label()
        Me.tabNotes = New System.Windows.Forms.TabPage()
        Me.tStripText = New System.Windows.Forms.ToolStrip()
        Me.btnBold = New System.Windows.Forms.ToolStripButton()
        Me.btnItalic = New System.Windows.Forms.ToolStripButton()
        Me.btnUnderline = New System.Windows.Forms.ToolStripButton()
        Me.btnStrikeThru = New System.Windows.Forms.ToolStripButton()
        Me.btnIndex = New System.Windows.Forms.ToolStripButton()
        Me.btnExponent = New System.Windows.Forms.ToolStripButton()
        Me.btnFont = New System.Windows.Forms.ToolStripButton()
        Me.rtbNotes = New System.Windows.Forms.RichTextBox()
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.tlpSynonymAdd = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpSynonymDelete = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpHistoryClose = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpParentSearch = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpDeleteEntry = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpEntryRestore = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpEntryCancel = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpEntrySave = New System.Windows.Forms.ToolTip(Me.components)
        Me.dlgFontDialog = New System.Windows.Forms.FontDialog()
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.pnlDown.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.strStatus.SuspendLayout()
        Me.tStripMain.SuspendLayout()
        Me.tabView.SuspendLayout()
        Me.tabInfos.SuspendLayout()
        Me.pnlEntryHistory.SuspendLayout()
        Me.tabSimilar.SuspendLayout()
        Me.tabSynonyms.SuspendLayout()
        Me.tabDoublons.SuspendLayout()
        Me.tabCousins.SuspendLayout()
        Me.tabEntryHistory.SuspendLayout()
        Me.tabNotes.SuspendLayout()
        Me.tStripText.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDown
        '
        Me.pnlDown.Controls.Add(Me.pnlButtons)
        Me.pnlDown.Controls.Add(Me.pnlStatus)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDown.Location = New System.Drawing.Point(0, 569)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Size = New System.Drawing.Size(914, 54)
        Me.pnlDown.TabIndex = 1
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnChoose)
        Me.pnlButtons.Location = New System.Drawing.Point(721, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(193, 54)
        Me.pnlButtons.TabIndex = 19
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(19, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 29)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Annuler"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnChoose
        '
        Me.btnChoose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChoose.Location = New System.Drawing.Point(103, 13)
        Me.btnChoose.Name = "btnChoose"
        Me.btnChoose.Size = New System.Drawing.Size(75, 29)
        Me.btnChoose.TabIndex = 0
        Me.btnChoose.Text = "Choisir"
        Me.btnChoose.UseVisualStyleBackColor = True
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.strStatus)
        Me.pnlStatus.Location = New System.Drawing.Point(4, 24)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(665, 24)
        Me.pnlStatus.TabIndex = 18
        '
        'strStatus
        '
        Me.strStatus.Dock = System.Windows.Forms.DockStyle.None
        Me.strStatus.GripMargin = New System.Windows.Forms.Padding(0)
        Me.strStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsEntriesCount, Me.tsSelectionCount, Me.tsFamiliesCount})
        Me.strStatus.Location = New System.Drawing.Point(0, 0)
        Me.strStatus.Name = "strStatus"
        Me.strStatus.ShowItemToolTips = True
        Me.strStatus.Size = New System.Drawing.Size(677, 24)
        Me.strStatus.SizingGrip = False
        Me.strStatus.TabIndex = 0
        Me.strStatus.Text = "StatusStrip1"
        '
        'tsEntriesCount
        '
        Me.tsEntriesCount.AutoSize = False
        Me.tsEntriesCount.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsEntriesCount.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.tsEntriesCount.Name = "tsEntriesCount"
        Me.tsEntriesCount.Size = New System.Drawing.Size(220, 19)
        Me.tsEntriesCount.Text = "ToolStripStatusLabel1"
        '
        'tsSelectionCount
        '
        Me.tsSelectionCount.AutoSize = False
        Me.tsSelectionCount.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsSelectionCount.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.tsSelectionCount.Name = "tsSelectionCount"
        Me.tsSelectionCount.Size = New System.Drawing.Size(220, 19)
        Me.tsSelectionCount.Text = "ToolStripStatusLabel2"
        '
        'tsFamiliesCount
        '
        Me.tsFamiliesCount.AutoSize = False
        Me.tsFamiliesCount.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsFamiliesCount.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.tsFamiliesCount.Name = "tsFamiliesCount"
        Me.tsFamiliesCount.Size = New System.Drawing.Size(220, 19)
        Me.tsFamiliesCount.Text = "  "
        '
        'lvLanguages
        '
        Me.lvLanguages.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvLanguages.FullRowSelect = True
        Me.lvLanguages.GridLines = True
        Me.lvLanguages.HideSelection = False
        Me.lvLanguages.Location = New System.Drawing.Point(0, 58)
        Me.lvLanguages.Name = "lvLanguages"
        Me.lvLanguages.Size = New System.Drawing.Size(477, 505)
        Me.lvLanguages.TabIndex = 2
        Me.lvLanguages.UseCompatibleStateImageBehavior = False
        Me.lvLanguages.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nom"
        Me.ColumnHeader1.Width = 97
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Code"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Source"
        Me.ColumnHeader3.Width = 61
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Commentaires"
        Me.ColumnHeader4.Width = 122
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Famille"
        Me.ColumnHeader5.Width = 170
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Etendue"
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Vivacité"
        '
        'tStripMain
        '
        Me.tStripMain.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblSearch, Me.txtSearch, Me.cmbFilters, Me.cmbFilter2, Me.btnAdd, Me.btnLanguageDelete, Me.btnLanguageCopy, Me.btnLanguageCompare, Me.btnHistoryDisplay, Me.ToolStripSeparator1, Me.btnWebSearch, Me.btnUpgrade, Me.btnTranslate})
        Me.tStripMain.Location = New System.Drawing.Point(0, 0)
        Me.tStripMain.Name = "tStripMain"
        Me.tStripMain.Size = New System.Drawing.Size(914, 55)
        Me.tStripMain.TabIndex = 3
        Me.tStripMain.Text = "ToolStrip1"
        '
        'lblSearch
        '
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(66, 52)
        Me.lblSearch.Text = "Rechercher"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSearch
        '
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(200, 55)
        Me.txtSearch.TextBox.MinimumSize = New System.Drawing.Size(200, 0) ' sous Mono, la barre ne donne que sa largeur préférée (nulle)
        '
        'cmbFilters
        '
        Me.cmbFilters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilters.Name = "cmbFilters"
        Me.cmbFilters.Size = New System.Drawing.Size(150, 55)
        '
        'cmbFilter2
        '
        Me.cmbFilter2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilter2.Name = "cmbFilter2"
        Me.cmbFilter2.Size = New System.Drawing.Size(180, 55)
        '
        'btnAdd
        '
        Me.btnAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAdd.Image = My.Resources.Resources.grp_language_add
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(52, 52)
        Me.btnAdd.Text = "Ajouter une langue"
        '
        'btnLanguageDelete
        '
        Me.btnLanguageDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLanguageDelete.Enabled = False
        Me.btnLanguageDelete.Image = My.Resources.Resources.grp_language_delete
        Me.btnLanguageDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLanguageDelete.Name = "btnLanguageDelete"
        Me.btnLanguageDelete.Size = New System.Drawing.Size(52, 52)
        Me.btnLanguageDelete.Text = "Supprimer une langue"
        '
        'btnLanguageCopy
        '
        Me.btnLanguageCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLanguageCopy.Enabled = False
        Me.btnLanguageCopy.Image = My.Resources.Resources.grp_language_copy
        Me.btnLanguageCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLanguageCopy.Name = "btnLanguageCopy"
        Me.btnLanguageCopy.Size = New System.Drawing.Size(52, 52)
        Me.btnLanguageCopy.Text = "Copier une langue"
        '
        'btnLanguageCompare
        '
        Me.btnLanguageCompare.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLanguageCompare.Enabled = False
        Me.btnLanguageCompare.Image = My.Resources.Resources.grp_language_compare
        Me.btnLanguageCompare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLanguageCompare.Name = "btnLanguageCompare"
        Me.btnLanguageCompare.Size = New System.Drawing.Size(52, 52)
        Me.btnLanguageCompare.Text = "Comparer deux langues"
        '
        'btnHistoryDisplay
        '
        Me.btnHistoryDisplay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHistoryDisplay.Image = My.Resources.Resources.grp_language_restore
        Me.btnHistoryDisplay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHistoryDisplay.Name = "btnHistoryDisplay"
        Me.btnHistoryDisplay.Size = New System.Drawing.Size(52, 52)
        Me.btnHistoryDisplay.Text = "Afficher les anciennes versions"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 55)
        '
        'btnWebSearch
        '
        Me.btnWebSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnWebSearch.Image = My.Resources.Resources.grp_websearch
        Me.btnWebSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWebSearch.Name = "btnWebSearch"
        Me.btnWebSearch.Size = New System.Drawing.Size(64, 52)
        Me.btnWebSearch.Text = "Rechercher sur internet"
        '
        'btnUpgrade
        '
        Me.btnUpgrade.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUpgrade.Image = CType(resources.GetObject("btnUpgrade.Image"), System.Drawing.Image)
        Me.btnUpgrade.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUpgrade.Name = "btnUpgrade"
        Me.btnUpgrade.Size = New System.Drawing.Size(52, 52)
        Me.btnUpgrade.Text = "Enregistrer la base en développement"
        '
        'btnTranslate
        '
        Me.btnTranslate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTranslate.Image = CType(resources.GetObject("btnTranslate.Image"), System.Drawing.Image)
        Me.btnTranslate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTranslate.Name = "btnTranslate"
        Me.btnTranslate.Size = New System.Drawing.Size(52, 52)
        Me.btnTranslate.Text = "Enrichir la base en anglais depsuis la base française"
        '
        'txtLanguageCode
        '
        Me.txtLanguageCode.Location = New System.Drawing.Point(70, 47)
        Me.txtLanguageCode.Name = "txtLanguageCode"
        Me.txtLanguageCode.Size = New System.Drawing.Size(58, 20)
        Me.txtLanguageCode.TabIndex = 3
        '
        'lblLanguageCode
        '
        Me.lblLanguageCode.AutoSize = True
        Me.lblLanguageCode.Location = New System.Drawing.Point(29, 50)
        Me.lblLanguageCode.Name = "lblLanguageCode"
        Me.lblLanguageCode.Size = New System.Drawing.Size(35, 13)
        Me.lblLanguageCode.TabIndex = 2
        Me.lblLanguageCode.Text = "Code:"
        '
        'txtLanguageName
        '
        Me.txtLanguageName.Location = New System.Drawing.Point(70, 6)
        Me.txtLanguageName.Name = "txtLanguageName"
        Me.txtLanguageName.Size = New System.Drawing.Size(349, 20)
        Me.txtLanguageName.TabIndex = 1
        '
        'lblLanguageName
        '
        Me.lblLanguageName.AutoSize = True
        Me.lblLanguageName.Location = New System.Drawing.Point(32, 9)
        Me.lblLanguageName.Name = "lblLanguageName"
        Me.lblLanguageName.Size = New System.Drawing.Size(32, 13)
        Me.lblLanguageName.TabIndex = 0
        Me.lblLanguageName.Text = "Nom:"
        '
        'cmbLanguageLife
        '
        Me.cmbLanguageLife.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguageLife.FormattingEnabled = True
        Me.cmbLanguageLife.Location = New System.Drawing.Point(70, 73)
        Me.cmbLanguageLife.Name = "cmbLanguageLife"
        Me.cmbLanguageLife.Size = New System.Drawing.Size(139, 21)
        Me.cmbLanguageLife.TabIndex = 4
        '
        'lblLanguageLife
        '
        Me.lblLanguageLife.AutoSize = True
        Me.lblLanguageLife.Location = New System.Drawing.Point(16, 76)
        Me.lblLanguageLife.Name = "lblLanguageLife"
        Me.lblLanguageLife.Size = New System.Drawing.Size(48, 13)
        Me.lblLanguageLife.TabIndex = 5
        Me.lblLanguageLife.Text = "Vivacité:"
        '
        'lblLanguageExtension
        '
        Me.lblLanguageExtension.AutoSize = True
        Me.lblLanguageExtension.Location = New System.Drawing.Point(14, 103)
        Me.lblLanguageExtension.Name = "lblLanguageExtension"
        Me.lblLanguageExtension.Size = New System.Drawing.Size(50, 13)
        Me.lblLanguageExtension.TabIndex = 7
        Me.lblLanguageExtension.Text = "Etendue:"
        '
        'cmbLanguageExtent
        '
        Me.cmbLanguageExtent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguageExtent.FormattingEnabled = True
        Me.cmbLanguageExtent.Location = New System.Drawing.Point(70, 100)
        Me.cmbLanguageExtent.Name = "cmbLanguageExtent"
        Me.cmbLanguageExtent.Size = New System.Drawing.Size(139, 21)
        Me.cmbLanguageExtent.TabIndex = 6
        '
        'lblLanguageFamily
        '
        Me.lblLanguageFamily.AutoSize = True
        Me.lblLanguageFamily.Location = New System.Drawing.Point(98, 203)
        Me.lblLanguageFamily.Name = "lblLanguageFamily"
        Me.lblLanguageFamily.Size = New System.Drawing.Size(42, 13)
        Me.lblLanguageFamily.TabIndex = 9
        Me.lblLanguageFamily.Text = "Famille:"
        '
        'cmbLanguageParent
        '
        Me.cmbLanguageParent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguageParent.FormattingEnabled = True
        Me.cmbLanguageParent.Location = New System.Drawing.Point(146, 200)
        Me.cmbLanguageParent.Name = "cmbLanguageParent"
        Me.cmbLanguageParent.Size = New System.Drawing.Size(273, 21)
        Me.cmbLanguageParent.TabIndex = 8
        '
        'lblLanguageSource
        '
        Me.lblLanguageSource.AutoSize = True
        Me.lblLanguageSource.Location = New System.Drawing.Point(17, 126)
        Me.lblLanguageSource.Name = "lblLanguageSource"
        Me.lblLanguageSource.Size = New System.Drawing.Size(44, 13)
        Me.lblLanguageSource.TabIndex = 12
        Me.lblLanguageSource.Text = "Source:"
        '
        'tabView
        '
        Me.tabView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabView.Controls.Add(Me.tabInfos)
        Me.tabView.Controls.Add(Me.tabNotes)
        Me.tabView.Location = New System.Drawing.Point(483, 58)
        Me.tabView.Name = "tabView"
        Me.tabView.SelectedIndex = 0
        Me.tabView.Size = New System.Drawing.Size(433, 505)
        Me.tabView.TabIndex = 17
        '
        'tabInfos
        '
        Me.tabInfos.Controls.Add(Me.rtbInfoLanguage)
        Me.tabInfos.Controls.Add(Me.lblCodeSuggestion)
        Me.tabInfos.Controls.Add(Me.pnlEntryHistory)
        Me.tabInfos.Controls.Add(Me.btnSeekFamily)
        Me.tabInfos.Controls.Add(Me.lblLanguageGroupSearch)
        Me.tabInfos.Controls.Add(Me.txtParentLanguageSearch)
        Me.tabInfos.Controls.Add(Me.lblDisplayedName)
        Me.tabInfos.Controls.Add(Me.btnLanguageCancel)
        Me.tabInfos.Controls.Add(Me.btnSaveEntry)
        Me.tabInfos.Controls.Add(Me.tabSimilar)
        Me.tabInfos.Controls.Add(Me.lblLanguageSourceField)
        Me.tabInfos.Controls.Add(Me.cmbLanguageParent)
        Me.tabInfos.Controls.Add(Me.lblLanguageName)
        Me.tabInfos.Controls.Add(Me.txtLanguageName)
        Me.tabInfos.Controls.Add(Me.lblLanguageCode)
        Me.tabInfos.Controls.Add(Me.lblLanguageSource)
        Me.tabInfos.Controls.Add(Me.txtLanguageCode)
        Me.tabInfos.Controls.Add(Me.cmbLanguageLife)
        Me.tabInfos.Controls.Add(Me.lblLanguageFamily)
        Me.tabInfos.Controls.Add(Me.lblLanguageLife)
        Me.tabInfos.Controls.Add(Me.cmbLanguageExtent)
        Me.tabInfos.Controls.Add(Me.lblLanguageExtension)
        Me.tabInfos.Location = New System.Drawing.Point(4, 22)
        Me.tabInfos.Name = "tabInfos"
        Me.tabInfos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInfos.Size = New System.Drawing.Size(425, 479)
        Me.tabInfos.TabIndex = 0
        Me.tabInfos.Text = "Informations générales"
        Me.tabInfos.UseVisualStyleBackColor = True
        '
        'rtbInfoLanguage
        '
        Me.rtbInfoLanguage.Location = New System.Drawing.Point(0, 485)
        Me.rtbInfoLanguage.Name = "rtbInfoLanguage"
        Me.rtbInfoLanguage.ReadOnly = True
        Me.rtbInfoLanguage.Size = New System.Drawing.Size(413, 100)
        Me.rtbInfoLanguage.TabIndex = 31
        Me.rtbInfoLanguage.Text = ""
        '
        'lblCodeSuggestion
        '
        Me.lblCodeSuggestion.AutoSize = True
        Me.lblCodeSuggestion.Location = New System.Drawing.Point(134, 50)
        Me.lblCodeSuggestion.Name = "lblCodeSuggestion"
        Me.lblCodeSuggestion.Size = New System.Drawing.Size(66, 13)
        Me.lblCodeSuggestion.TabIndex = 30
        Me.lblCodeSuggestion.Text = "Suggestion: "
        Me.lblCodeSuggestion.Visible = False
        '
        'pnlEntryHistory
        '
        Me.pnlEntryHistory.Controls.Add(Me.btnHistoryHide)
        Me.pnlEntryHistory.Controls.Add(Me.btnDeleteEntry)
        Me.pnlEntryHistory.Controls.Add(Me.btnRestoreEntry)
        Me.pnlEntryHistory.Controls.Add(Me.lvInfos)
        Me.pnlEntryHistory.Location = New System.Drawing.Point(500, 4)
        Me.pnlEntryHistory.Name = "pnlEntryHistory"
        Me.pnlEntryHistory.Size = New System.Drawing.Size(416, 217)
        Me.pnlEntryHistory.TabIndex = 29
        Me.pnlEntryHistory.Visible = False
        '
        'btnHistoryHide
        '
        Me.btnHistoryHide.Image = My.Resources.Resources.grp_language_cancel
        Me.btnHistoryHide.Location = New System.Drawing.Point(7, 141)
        Me.btnHistoryHide.Name = "btnHistoryHide"
        Me.btnHistoryHide.Size = New System.Drawing.Size(55, 55)
        Me.btnHistoryHide.TabIndex = 31
        Me.tlpHistoryClose.SetToolTip(Me.btnHistoryHide, "Fermer l'historique")
        Me.btnHistoryHide.UseVisualStyleBackColor = True
        '
        'btnDeleteEntry
        '
        Me.btnDeleteEntry.Image = My.Resources.Resources.grp_language_delete
        Me.btnDeleteEntry.Location = New System.Drawing.Point(293, 141)
        Me.btnDeleteEntry.Name = "btnDeleteEntry"
        Me.btnDeleteEntry.Size = New System.Drawing.Size(55, 55)
        Me.btnDeleteEntry.TabIndex = 30
        Me.tlpDeleteEntry.SetToolTip(Me.btnDeleteEntry, "Effacer définitivement")
        Me.btnDeleteEntry.UseVisualStyleBackColor = True
        '
        'btnRestoreEntry
        '
        Me.btnRestoreEntry.Image = My.Resources.Resources.grp_language_restore
        Me.btnRestoreEntry.Location = New System.Drawing.Point(351, 141)
        Me.btnRestoreEntry.Name = "btnRestoreEntry"
        Me.btnRestoreEntry.Size = New System.Drawing.Size(55, 55)
        Me.btnRestoreEntry.TabIndex = 29
        Me.tlpEntryRestore.SetToolTip(Me.btnRestoreEntry, "Restaurer cette langue")
        Me.btnRestoreEntry.UseVisualStyleBackColor = True
        '
        'lvInfos
        '
        Me.lvInfos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnDummy, Me.clnFieldName, Me.clnField})
        Me.lvInfos.FullRowSelect = True
        Me.lvInfos.GridLines = True
        Me.lvInfos.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem1.UseItemStyleForSubItems = False
        ListViewItem2.UseItemStyleForSubItems = False
        ListViewItem3.UseItemStyleForSubItems = False
        ListViewItem4.UseItemStyleForSubItems = False
        ListViewItem6.UseItemStyleForSubItems = False
        ListViewItem7.UseItemStyleForSubItems = False
        ListViewItem8.UseItemStyleForSubItems = False
        Me.lvInfos.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem6, ListViewItem7, ListViewItem8})
        Me.lvInfos.Location = New System.Drawing.Point(8, 8)
        Me.lvInfos.MultiSelect = False
        Me.lvInfos.Name = "lvInfos"
        Me.lvInfos.Scrollable = False
        Me.lvInfos.Size = New System.Drawing.Size(401, 127)
        Me.lvInfos.TabIndex = 1
        Me.lvInfos.UseCompatibleStateImageBehavior = False
        Me.lvInfos.View = System.Windows.Forms.View.Details
        '
        'clnDummy
        '
        Me.clnDummy.Width = 1
        '
        'clnFieldName
        '
        Me.clnFieldName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clnFieldName.Width = 110
        '
        'clnField
        '
        Me.clnField.Width = 300
        '
        'btnSeekFamily
        '
        Me.btnSeekFamily.Image = My.Resources.Resources.grp_language_search
        Me.btnSeekFamily.Location = New System.Drawing.Point(8, 166)
        Me.btnSeekFamily.Name = "btnSeekFamily"
        Me.btnSeekFamily.Size = New System.Drawing.Size(55, 55)
        Me.btnSeekFamily.TabIndex = 28
        Me.tlpParentSearch.SetToolTip(Me.btnSeekFamily, "Rechercher un groupe linguistique")
        Me.btnSeekFamily.UseVisualStyleBackColor = True
        '
        'lblLanguageGroupSearch
        '
        Me.lblLanguageGroupSearch.AutoSize = True
        Me.lblLanguageGroupSearch.Location = New System.Drawing.Point(74, 177)
        Me.lblLanguageGroupSearch.Name = "lblLanguageGroupSearch"
        Me.lblLanguageGroupSearch.Size = New System.Drawing.Size(66, 13)
        Me.lblLanguageGroupSearch.TabIndex = 26
        Me.lblLanguageGroupSearch.Text = "Rechercher:"
        '
        'txtParentLanguageSearch
        '
        Me.txtParentLanguageSearch.Enabled = False
        Me.txtParentLanguageSearch.Location = New System.Drawing.Point(146, 174)
        Me.txtParentLanguageSearch.Name = "txtParentLanguageSearch"
        Me.txtParentLanguageSearch.Size = New System.Drawing.Size(273, 20)
        Me.txtParentLanguageSearch.TabIndex = 27
        '
        'lblDisplayedName
        '
        Me.lblDisplayedName.AutoSize = True
        Me.lblDisplayedName.Location = New System.Drawing.Point(72, 29)
        Me.lblDisplayedName.Name = "lblDisplayedName"
        Me.lblDisplayedName.Size = New System.Drawing.Size(0, 13)
        Me.lblDisplayedName.TabIndex = 25
        '
        'btnLanguageCancel
        '
        Me.btnLanguageCancel.Image = My.Resources.Resources.grp_language_cancel
        Me.btnLanguageCancel.Location = New System.Drawing.Point(299, 66)
        Me.btnLanguageCancel.Name = "btnLanguageCancel"
        Me.btnLanguageCancel.Size = New System.Drawing.Size(55, 55)
        Me.btnLanguageCancel.TabIndex = 24
        Me.tlpEntryCancel.SetToolTip(Me.btnLanguageCancel, "Annuler les modifications")
        Me.btnLanguageCancel.UseVisualStyleBackColor = True
        '
        'btnSaveEntry
        '
        Me.btnSaveEntry.Image = My.Resources.Resources.grp_language_ok
        Me.btnSaveEntry.Location = New System.Drawing.Point(360, 66)
        Me.btnSaveEntry.Name = "btnSaveEntry"
        Me.btnSaveEntry.Size = New System.Drawing.Size(55, 55)
        Me.btnSaveEntry.TabIndex = 23
        Me.tlpEntrySave.SetToolTip(Me.btnSaveEntry, "Enregistrer les modifications")
        Me.btnSaveEntry.UseVisualStyleBackColor = True
        '
        'tabSimilar
        '
        Me.tabSimilar.Controls.Add(Me.tabSynonyms)
        Me.tabSimilar.Controls.Add(Me.tabDoublons)
        Me.tabSimilar.Controls.Add(Me.tabCousins)
        Me.tabSimilar.Controls.Add(Me.tabEntryHistory)
        Me.tabSimilar.Location = New System.Drawing.Point(6, 236)
        Me.tabSimilar.Name = "tabSimilar"
        Me.tabSimilar.SelectedIndex = 0
        Me.tabSimilar.Size = New System.Drawing.Size(413, 237)
        Me.tabSimilar.TabIndex = 22
        '
        'tabSynonyms
        '
        Me.tabSynonyms.Controls.Add(Me.lstSynonyms)
        Me.tabSynonyms.Controls.Add(Me.btnSynonymAdd)
        Me.tabSynonyms.Controls.Add(Me.btnSynonymDelete)
        Me.tabSynonyms.Location = New System.Drawing.Point(4, 22)
        Me.tabSynonyms.Name = "tabSynonyms"
        Me.tabSynonyms.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSynonyms.Size = New System.Drawing.Size(405, 211)
        Me.tabSynonyms.TabIndex = 0
        Me.tabSynonyms.Text = "Synonymes"
        Me.tabSynonyms.UseVisualStyleBackColor = True
        '
        'lstSynonyms
        '
        Me.lstSynonyms.FormattingEnabled = True
        Me.lstSynonyms.Location = New System.Drawing.Point(6, 5)
        Me.lstSynonyms.Name = "lstSynonyms"
        Me.lstSynonyms.Size = New System.Drawing.Size(396, 147)
        Me.lstSynonyms.TabIndex = 16
        '
        'btnSynonymAdd
        '
        Me.btnSynonymAdd.Image = My.Resources.Resources.grp_language_add
        Me.btnSynonymAdd.Location = New System.Drawing.Point(6, 156)
        Me.btnSynonymAdd.Name = "btnSynonymAdd"
        Me.btnSynonymAdd.Size = New System.Drawing.Size(55, 55)
        Me.btnSynonymAdd.TabIndex = 19
        Me.tlpSynonymAdd.SetToolTip(Me.btnSynonymAdd, "Ajouter un synonyme")
        Me.btnSynonymAdd.UseVisualStyleBackColor = True
        '
        'btnSynonymDelete
        '
        Me.btnSynonymDelete.Enabled = False
        Me.btnSynonymDelete.Image = My.Resources.Resources.grp_language_delete
        Me.btnSynonymDelete.Location = New System.Drawing.Point(65, 156)
        Me.btnSynonymDelete.Name = "btnSynonymDelete"
        Me.btnSynonymDelete.Size = New System.Drawing.Size(55, 55)
        Me.btnSynonymDelete.TabIndex = 20
        Me.tlpSynonymDelete.SetToolTip(Me.btnSynonymDelete, "Effacer un synonyme")
        Me.btnSynonymDelete.UseVisualStyleBackColor = True
        '
        'tabDoublons
        '
        Me.tabDoublons.Controls.Add(Me.lstDoublons)
        Me.tabDoublons.Location = New System.Drawing.Point(4, 22)
        Me.tabDoublons.Name = "tabDoublons"
        Me.tabDoublons.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDoublons.Size = New System.Drawing.Size(405, 211)
        Me.tabDoublons.TabIndex = 1
        Me.tabDoublons.Text = "Doublons possible"
        Me.tabDoublons.UseVisualStyleBackColor = True
        '
        'lstDoublons
        '
        Me.lstDoublons.FormattingEnabled = True
        Me.lstDoublons.Location = New System.Drawing.Point(6, 6)
        Me.lstDoublons.Name = "lstDoublons"
        Me.lstDoublons.Size = New System.Drawing.Size(393, 199)
        Me.lstDoublons.TabIndex = 18
        '
        'tabCousins
        '
        Me.tabCousins.Controls.Add(Me.lstCousins)
        Me.tabCousins.Location = New System.Drawing.Point(4, 22)
        Me.tabCousins.Name = "tabCousins"
        Me.tabCousins.Size = New System.Drawing.Size(405, 211)
        Me.tabCousins.TabIndex = 2
        Me.tabCousins.Text = "Langues de la même famille"
        Me.tabCousins.UseVisualStyleBackColor = True
        '
        'lstCousins
        '
        Me.lstCousins.FormattingEnabled = True
        Me.lstCousins.Location = New System.Drawing.Point(6, 8)
        Me.lstCousins.Name = "lstCousins"
        Me.lstCousins.Size = New System.Drawing.Size(396, 199)
        Me.lstCousins.TabIndex = 19
        '
        'tabEntryHistory
        '
        Me.tabEntryHistory.Controls.Add(Me.lvEntryHistory)
        Me.tabEntryHistory.Location = New System.Drawing.Point(4, 22)
        Me.tabEntryHistory.Name = "tabEntryHistory"
        Me.tabEntryHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEntryHistory.Size = New System.Drawing.Size(405, 211)
        Me.tabEntryHistory.TabIndex = 3
        Me.tabEntryHistory.Text = "Historique"
        Me.tabEntryHistory.UseVisualStyleBackColor = True
        '
        'lvEntryHistory
        '
        Me.lvEntryHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnVersionNumber, Me.clnVersionDate, Me.clnVersionName})
        Me.lvEntryHistory.Dock = System.Windows.Forms.DockStyle.Top
        Me.lvEntryHistory.FullRowSelect = True
        Me.lvEntryHistory.GridLines = True
        Me.lvEntryHistory.HideSelection = False
        Me.lvEntryHistory.Location = New System.Drawing.Point(3, 3)
        Me.lvEntryHistory.MultiSelect = False
        Me.lvEntryHistory.Name = "lvEntryHistory"
        Me.lvEntryHistory.Size = New System.Drawing.Size(399, 202)
        Me.lvEntryHistory.TabIndex = 0
        Me.lvEntryHistory.UseCompatibleStateImageBehavior = False
        Me.lvEntryHistory.View = System.Windows.Forms.View.Details
        '
        'clnVersionNumber
        '
        Me.clnVersionNumber.Text = "Version"
        '
        'clnVersionDate
        '
        Me.clnVersionDate.Text = "Date"
        Me.clnVersionDate.Width = 138
        '
        'clnVersionName
        '
        Me.clnVersionName.Text = "Nom"
        Me.clnVersionName.Width = 197
        '
        'lblLanguageSourceField
        '
        Me.lblLanguageSourceField.AutoSize = True
        Me.lblLanguageSourceField.Location = New System.Drawing.Point(67, 126)
        Me.lblLanguageSourceField.Name = "lblLanguageSourceField"
        Me.lblLanguageSourceField.Size = New System.Drawing.Size(0, 13)
        Me.lblLanguageSourceField.TabIndex = 21
        '
        'tabNotes
        '
        Me.tabNotes.Controls.Add(Me.tStripText)
        Me.tabNotes.Controls.Add(Me.rtbNotes)
        Me.tabNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNotes.Size = New System.Drawing.Size(425, 479)
        Me.tabNotes.TabIndex = 1
        Me.tabNotes.Text = "Notes"
        Me.tabNotes.UseVisualStyleBackColor = True
        '
        'tStripText
        '
        Me.tStripText.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBold, Me.btnItalic, Me.btnUnderline, Me.btnStrikeThru, Me.btnIndex, Me.btnExponent, Me.btnFont})
        Me.tStripText.Location = New System.Drawing.Point(3, 3)
        Me.tStripText.Name = "tStripText"
        Me.tStripText.Size = New System.Drawing.Size(419, 55)
        Me.tStripText.TabIndex = 1
        Me.tStripText.Text = "ToolStrip1"
        '
        'btnBold
        '
        Me.btnBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBold.Image = My.Resources.Resources.grp_text_bold
        Me.btnBold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBold.Name = "btnBold"
        Me.btnBold.Size = New System.Drawing.Size(52, 52)
        Me.btnBold.Text = "Gras"
        '
        'btnItalic
        '
        Me.btnItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnItalic.Image = My.Resources.Resources.grp_text_italics
        Me.btnItalic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnItalic.Name = "btnItalic"
        Me.btnItalic.Size = New System.Drawing.Size(52, 52)
        Me.btnItalic.Text = "Italiques"
        '
        'btnUnderline
        '
        Me.btnUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUnderline.Image = My.Resources.Resources.grp_text_underlined
        Me.btnUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnderline.Name = "btnUnderline"
        Me.btnUnderline.Size = New System.Drawing.Size(52, 52)
        Me.btnUnderline.Text = "Souligné"
        '
        'btnStrikeThru
        '
        Me.btnStrikeThru.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStrikeThru.Image = My.Resources.Resources.grp_text_strike
        Me.btnStrikeThru.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStrikeThru.Name = "btnStrikeThru"
        Me.btnStrikeThru.Size = New System.Drawing.Size(52, 52)
        Me.btnStrikeThru.Text = "ToolStripButton1"
        '
        'btnIndex
        '
        Me.btnIndex.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnIndex.Image = My.Resources.Resources.grp_text_index
        Me.btnIndex.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnIndex.Name = "btnIndex"
        Me.btnIndex.Size = New System.Drawing.Size(52, 52)
        Me.btnIndex.Text = "Index"
        '
        'btnExponent
        '
        Me.btnExponent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExponent.Image = My.Resources.Resources.grp_text_exponent
        Me.btnExponent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExponent.Name = "btnExponent"
        Me.btnExponent.Size = New System.Drawing.Size(52, 52)
        Me.btnExponent.Text = "Exposant"
        '
        'btnFont
        '
        Me.btnFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFont.Image = My.Resources.Resources.grp_font
        Me.btnFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(52, 52)
        Me.btnFont.Text = "Polices de caractères"
        '
        'rtbNotes
        '
        Me.rtbNotes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.rtbNotes.Location = New System.Drawing.Point(3, 64)
        Me.rtbNotes.Name = "rtbNotes"
        Me.rtbNotes.Size = New System.Drawing.Size(419, 412)
        Me.rtbNotes.TabIndex = 0
        Me.rtbNotes.Text = ""
        '
        'dlgFontDialog
        '
        Me.dlgFontDialog.ShowColor = True
        Me.dlgFontDialog.ShowEffects = False
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 1000
        '
        'frmLanguagesDictionnary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(914, 623)
        Me.Controls.Add(Me.tabView)
        Me.Controls.Add(Me.tStripMain)
        Me.Controls.Add(Me.lvLanguages)
        Me.Controls.Add(Me.pnlDown)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "frmLanguagesDictionnary"
        Me.Text = "Dictionnaire des langues"
        Me.pnlDown.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.strStatus.ResumeLayout(False)
        Me.strStatus.PerformLayout()
        Me.tStripMain.ResumeLayout(False)
        Me.tStripMain.PerformLayout()
        Me.tabView.ResumeLayout(False)
        Me.tabInfos.ResumeLayout(False)
        Me.tabInfos.PerformLayout()
        Me.pnlEntryHistory.ResumeLayout(False)
        Me.tabSimilar.ResumeLayout(False)
        Me.tabSynonyms.ResumeLayout(False)
        Me.tabDoublons.ResumeLayout(False)
        Me.tabCousins.ResumeLayout(False)
        Me.tabEntryHistory.ResumeLayout(False)
        Me.tabNotes.ResumeLayout(False)
        Me.tabNotes.PerformLayout()
        Me.tStripText.ResumeLayout(False)
        Me.tStripText.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
