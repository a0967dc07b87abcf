Partial Class frmFileManager
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle doit être modifiée à l'aide du Concepteur Windows Form.  
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileManager))
        Me.pnlRenameOptions = New System.Windows.Forms.Panel()
        Me.chkExtensionReplace = New System.Windows.Forms.CheckBox()
        Me.txtNewExtension = New System.Windows.Forms.TextBox()
        Me.chkExtensionUpperCase = New System.Windows.Forms.CheckBox()
        Me.chkExtensionLowerCase = New System.Windows.Forms.CheckBox()
        Me.lblNumberSuffix = New System.Windows.Forms.Label()
        Me.txtNumberSuffix = New System.Windows.Forms.TextBox()
        Me.lblNumberPrefix = New System.Windows.Forms.Label()
        Me.txtNumberPrefix = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbThousandSeparator = New System.Windows.Forms.ComboBox()
        Me.pnlFileNameOptions = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtDeleteCharacters = New System.Windows.Forms.TextBox()
        Me.btnAddReplaceEntry = New System.Windows.Forms.Button()
        Me.txtReplaceWith = New System.Windows.Forms.TextBox()
        Me.txtReplace = New System.Windows.Forms.TextBox()
        Me.btnRemoveReplaceItem = New System.Windows.Forms.Button()
        Me.lvReplaceList = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.chkReplace = New System.Windows.Forms.CheckBox()
        Me.chkDeleteCharacters = New System.Windows.Forms.CheckBox()
        Me.chkNoAccent = New System.Windows.Forms.CheckBox()
        Me.chkToUpperCase = New System.Windows.Forms.CheckBox()
        Me.chkToLowerCase = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chkReplaceKeepSameLength = New System.Windows.Forms.CheckBox()
        Me.chkReplaceFillWith = New System.Windows.Forms.CheckBox()
        Me.cmbReplaceFillWith = New System.Windows.Forms.ComboBox()
        Me.txtInsertFrom = New System.Windows.Forms.TextBox()
        Me.numInsertFrom = New System.Windows.Forms.NumericUpDown()
        Me.chkInsertFrom = New System.Windows.Forms.CheckBox()
        Me.txtReplaceBy = New System.Windows.Forms.TextBox()
        Me.lblReplaceBy = New System.Windows.Forms.Label()
        Me.numReplaceFrom = New System.Windows.Forms.NumericUpDown()
        Me.chkReplaceFrom = New System.Windows.Forms.CheckBox()
        Me.numDeleteLength = New System.Windows.Forms.NumericUpDown()
        Me.numDeleteFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblDeleteLenght = New System.Windows.Forms.Label()
        Me.chkDeleteFrom = New System.Windows.Forms.CheckBox()
        Me.lblForceLentght = New System.Windows.Forms.Label()
        Me.numForceLenght = New System.Windows.Forms.NumericUpDown()
        Me.lblTruncateLastCaracters = New System.Windows.Forms.Label()
        Me.numTruncateLast = New System.Windows.Forms.NumericUpDown()
        Me.lblTruncateFirstCaracters = New System.Windows.Forms.Label()
        Me.numTruncateFirst = New System.Windows.Forms.NumericUpDown()
        Me.chkTruncateLast = New System.Windows.Forms.CheckBox()
        Me.chkTruncateFirst = New System.Windows.Forms.CheckBox()
        Me.cmbCompleteWith = New System.Windows.Forms.ComboBox()
        Me.lblCompleteWith = New System.Windows.Forms.Label()
        Me.lblTruncate = New System.Windows.Forms.Label()
        Me.numTruncate = New System.Windows.Forms.NumericUpDown()
        Me.rdForceLength = New System.Windows.Forms.RadioButton()
        Me.rdTruncate = New System.Windows.Forms.RadioButton()
        Me.rdKeepLength = New System.Windows.Forms.RadioButton()
        Me.cmbSortOrder = New System.Windows.Forms.ComboBox()
        Me.lblNumberFrom = New System.Windows.Forms.Label()
        Me.numNumberFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblDigits = New System.Windows.Forms.Label()
        Me.lblAtLeast = New System.Windows.Forms.Label()
        Me.numMinDigits = New System.Windows.Forms.NumericUpDown()
        Me.btnRenamePreview = New System.Windows.Forms.Button()
        Me.rdNoNumbering = New System.Windows.Forms.RadioButton()
        Me.rdNumberAfterSuffix = New System.Windows.Forms.RadioButton()
        Me.rdNumberBeforeSuffix = New System.Windows.Forms.RadioButton()
        Me.rdNumberAfterPrefix = New System.Windows.Forms.RadioButton()
        Me.rdNumberBeforePrefix = New System.Windows.Forms.RadioButton()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.chkUseFileName = New System.Windows.Forms.CheckBox()
        Me.lblPrefix = New System.Windows.Forms.Label()
        Me.txtSuffix = New System.Windows.Forms.TextBox()
        Me.lblSuffix = New System.Windows.Forms.Label()
        Me.btnDoProcess = New System.Windows.Forms.Button()
        Me.btnChooseDestinationPath = New System.Windows.Forms.Button()
        Me.txtDestinationPath = New System.Windows.Forms.TextBox()
        Me.rdFileDelete = New System.Windows.Forms.RadioButton()
        Me.rdFileRename = New System.Windows.Forms.RadioButton()
        Me.rdFileMove = New System.Windows.Forms.RadioButton()
        Me.rdFileCopy = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lvRenamePreview = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.splMain = New System.Windows.Forms.SplitContainer()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.chkKeepLinksActive = New System.Windows.Forms.CheckBox()
        Me.lblDeleteImage = New System.Windows.Forms.Label()
        Me.pnlDeleteWarning = New System.Windows.Forms.PictureBox()
        Me.btnPreviewExport = New System.Windows.Forms.Button()
        Me.pgbUpdating = New System.Windows.Forms.ProgressBar()
        Me.pctConflictWarning = New System.Windows.Forms.PictureBox()
        Me.lblConflictStatus = New System.Windows.Forms.Label()
        Me.lblFileCount = New System.Windows.Forms.Label()
        Me.dlgListExport = New System.Windows.Forms.SaveFileDialog()
        Me.bgwListBuild = New System.ComponentModel.BackgroundWorker()
        Me.dlgFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnlRenameOptions.SuspendLayout()
        Me.pnlFileNameOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.numInsertFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numReplaceFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDeleteLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDeleteFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numForceLenght, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTruncateLast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTruncateFirst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTruncate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNumberFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMinDigits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.pnlDeleteWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctConflictWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRenameOptions
        '
        Me.pnlRenameOptions.Controls.Add(Me.chkExtensionReplace)
        Me.pnlRenameOptions.Controls.Add(Me.txtNewExtension)
        Me.pnlRenameOptions.Controls.Add(Me.chkExtensionUpperCase)
        Me.pnlRenameOptions.Controls.Add(Me.chkExtensionLowerCase)
        Me.pnlRenameOptions.Controls.Add(Me.lblNumberSuffix)
        Me.pnlRenameOptions.Controls.Add(Me.txtNumberSuffix)
        Me.pnlRenameOptions.Controls.Add(Me.lblNumberPrefix)
        Me.pnlRenameOptions.Controls.Add(Me.txtNumberPrefix)
        Me.pnlRenameOptions.Controls.Add(Me.Label1)
        Me.pnlRenameOptions.Controls.Add(Me.cmbThousandSeparator)
        Me.pnlRenameOptions.Controls.Add(Me.pnlFileNameOptions)
        Me.pnlRenameOptions.Controls.Add(Me.cmbSortOrder)
        Me.pnlRenameOptions.Controls.Add(Me.lblNumberFrom)
        Me.pnlRenameOptions.Controls.Add(Me.numNumberFrom)
        Me.pnlRenameOptions.Controls.Add(Me.lblDigits)
        Me.pnlRenameOptions.Controls.Add(Me.lblAtLeast)
        Me.pnlRenameOptions.Controls.Add(Me.numMinDigits)
        Me.pnlRenameOptions.Controls.Add(Me.btnRenamePreview)
        Me.pnlRenameOptions.Controls.Add(Me.rdNoNumbering)
        Me.pnlRenameOptions.Controls.Add(Me.rdNumberAfterSuffix)
        Me.pnlRenameOptions.Controls.Add(Me.rdNumberBeforeSuffix)
        Me.pnlRenameOptions.Controls.Add(Me.rdNumberAfterPrefix)
        Me.pnlRenameOptions.Controls.Add(Me.rdNumberBeforePrefix)
        Me.pnlRenameOptions.Controls.Add(Me.txtPrefix)
        Me.pnlRenameOptions.Controls.Add(Me.chkUseFileName)
        Me.pnlRenameOptions.Controls.Add(Me.lblPrefix)
        Me.pnlRenameOptions.Controls.Add(Me.txtSuffix)
        Me.pnlRenameOptions.Controls.Add(Me.lblSuffix)
        Me.pnlRenameOptions.Location = New System.Drawing.Point(21, 80)
        Me.pnlRenameOptions.Name = "pnlRenameOptions"
        Me.pnlRenameOptions.Size = New System.Drawing.Size(503, 436)
        Me.pnlRenameOptions.TabIndex = 28
        Me.pnlRenameOptions.Visible = False
        '
        'chkExtensionReplace
        '
        Me.chkExtensionReplace.AutoSize = True
        Me.chkExtensionReplace.Location = New System.Drawing.Point(174, 412)
        Me.chkExtensionReplace.Name = "chkExtensionReplace"
        Me.chkExtensionReplace.Size = New System.Drawing.Size(129, 17)
        Me.chkExtensionReplace.TabIndex = 50
        Me.chkExtensionReplace.Text = "Remplacer l'extension"
        Me.chkExtensionReplace.UseVisualStyleBackColor = True
        '
        'txtNewExtension
        '
        Me.txtNewExtension.Location = New System.Drawing.Point(302, 410)
        Me.txtNewExtension.MaxLength = 6
        Me.txtNewExtension.Name = "txtNewExtension"
        Me.txtNewExtension.Size = New System.Drawing.Size(39, 20)
        Me.txtNewExtension.TabIndex = 49
        Me.txtNewExtension.Visible = False
        '
        'chkExtensionUpperCase
        '
        Me.chkExtensionUpperCase.AutoSize = True
        Me.chkExtensionUpperCase.Location = New System.Drawing.Point(347, 413)
        Me.chkExtensionUpperCase.Name = "chkExtensionUpperCase"
        Me.chkExtensionUpperCase.Size = New System.Drawing.Size(145, 17)
        Me.chkExtensionUpperCase.TabIndex = 48
        Me.chkExtensionUpperCase.Text = "Extenstion en majuscules"
        Me.chkExtensionUpperCase.UseVisualStyleBackColor = True
        '
        'chkExtensionLowerCase
        '
        Me.chkExtensionLowerCase.AutoSize = True
        Me.chkExtensionLowerCase.Location = New System.Drawing.Point(347, 390)
        Me.chkExtensionLowerCase.Name = "chkExtensionLowerCase"
        Me.chkExtensionLowerCase.Size = New System.Drawing.Size(142, 17)
        Me.chkExtensionLowerCase.TabIndex = 47
        Me.chkExtensionLowerCase.Text = "Extension en minuscules"
        Me.chkExtensionLowerCase.UseVisualStyleBackColor = True
        '
        'lblNumberSuffix
        '
        Me.lblNumberSuffix.AutoSize = True
        Me.lblNumberSuffix.Location = New System.Drawing.Point(364, 49)
        Me.lblNumberSuffix.Name = "lblNumberSuffix"
        Me.lblNumberSuffix.Size = New System.Drawing.Size(92, 13)
        Me.lblNumberSuffix.TabIndex = 46
        Me.lblNumberSuffix.Text = "Suffixe du nombre"
        '
        'txtNumberSuffix
        '
        Me.txtNumberSuffix.Location = New System.Drawing.Point(459, 46)
        Me.txtNumberSuffix.Name = "txtNumberSuffix"
        Me.txtNumberSuffix.Size = New System.Drawing.Size(39, 20)
        Me.txtNumberSuffix.TabIndex = 45
        '
        'lblNumberPrefix
        '
        Me.lblNumberPrefix.AutoSize = True
        Me.lblNumberPrefix.Location = New System.Drawing.Point(4, 49)
        Me.lblNumberPrefix.Name = "lblNumberPrefix"
        Me.lblNumberPrefix.Size = New System.Drawing.Size(92, 13)
        Me.lblNumberPrefix.TabIndex = 44
        Me.lblNumberPrefix.Text = "Préfixe du nombre"
        '
        'txtNumberPrefix
        '
        Me.txtNumberPrefix.Location = New System.Drawing.Point(117, 46)
        Me.txtNumberPrefix.Name = "txtNumberPrefix"
        Me.txtNumberPrefix.Size = New System.Drawing.Size(39, 20)
        Me.txtNumberPrefix.TabIndex = 43
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Séparateur de milliers"
        '
        'cmbThousandSeparator
        '
        Me.cmbThousandSeparator.FormattingEnabled = True
        Me.cmbThousandSeparator.Items.AddRange(New Object() {"<Aucun séparateur>", " <Espace>", "_", "-", ".", ","})
        Me.cmbThousandSeparator.Location = New System.Drawing.Point(117, 24)
        Me.cmbThousandSeparator.Name = "cmbThousandSeparator"
        Me.cmbThousandSeparator.Size = New System.Drawing.Size(121, 21)
        Me.cmbThousandSeparator.TabIndex = 41
        '
        'pnlFileNameOptions
        '
        Me.pnlFileNameOptions.Controls.Add(Me.TabPage1)
        Me.pnlFileNameOptions.Controls.Add(Me.TabPage2)
        Me.pnlFileNameOptions.Location = New System.Drawing.Point(9, 144)
        Me.pnlFileNameOptions.Name = "pnlFileNameOptions"
        Me.pnlFileNameOptions.SelectedIndex = 0
        Me.pnlFileNameOptions.Size = New System.Drawing.Size(489, 198)
        Me.pnlFileNameOptions.TabIndex = 40
        Me.pnlFileNameOptions.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.txtDeleteCharacters)
        Me.TabPage1.Controls.Add(Me.btnAddReplaceEntry)
        Me.TabPage1.Controls.Add(Me.txtReplaceWith)
        Me.TabPage1.Controls.Add(Me.txtReplace)
        Me.TabPage1.Controls.Add(Me.btnRemoveReplaceItem)
        Me.TabPage1.Controls.Add(Me.lvReplaceList)
        Me.TabPage1.Controls.Add(Me.chkReplace)
        Me.TabPage1.Controls.Add(Me.chkDeleteCharacters)
        Me.TabPage1.Controls.Add(Me.chkNoAccent)
        Me.TabPage1.Controls.Add(Me.chkToUpperCase)
        Me.TabPage1.Controls.Add(Me.chkToLowerCase)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(481, 172)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Mofifications du nom"
        '
        'txtDeleteCharacters
        '
        Me.txtDeleteCharacters.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeleteCharacters.Location = New System.Drawing.Point(157, 149)
        Me.txtDeleteCharacters.Name = "txtDeleteCharacters"
        Me.txtDeleteCharacters.Size = New System.Drawing.Size(322, 22)
        Me.txtDeleteCharacters.TabIndex = 35
        Me.txtDeleteCharacters.Visible = False
        '
        'btnAddReplaceEntry
        '
        Me.btnAddReplaceEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddReplaceEntry.Enabled = False
        Me.btnAddReplaceEntry.Location = New System.Drawing.Point(101, 2)
        Me.btnAddReplaceEntry.Name = "btnAddReplaceEntry"
        Me.btnAddReplaceEntry.Size = New System.Drawing.Size(61, 23)
        Me.btnAddReplaceEntry.TabIndex = 41
        Me.btnAddReplaceEntry.Text = "Ajouter"
        Me.btnAddReplaceEntry.UseVisualStyleBackColor = True
        Me.btnAddReplaceEntry.Visible = False
        '
        'txtReplaceWith
        '
        Me.txtReplaceWith.Location = New System.Drawing.Point(238, 4)
        Me.txtReplaceWith.Name = "txtReplaceWith"
        Me.txtReplaceWith.Size = New System.Drawing.Size(70, 20)
        Me.txtReplaceWith.TabIndex = 40
        Me.txtReplaceWith.Visible = False
        '
        'txtReplace
        '
        Me.txtReplace.Location = New System.Drawing.Point(168, 4)
        Me.txtReplace.Name = "txtReplace"
        Me.txtReplace.Size = New System.Drawing.Size(70, 20)
        Me.txtReplace.TabIndex = 39
        Me.txtReplace.Visible = False
        '
        'btnRemoveReplaceItem
        '
        Me.btnRemoveReplaceItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveReplaceItem.Enabled = False
        Me.btnRemoveReplaceItem.Location = New System.Drawing.Point(101, 46)
        Me.btnRemoveReplaceItem.Name = "btnRemoveReplaceItem"
        Me.btnRemoveReplaceItem.Size = New System.Drawing.Size(61, 23)
        Me.btnRemoveReplaceItem.TabIndex = 38
        Me.btnRemoveReplaceItem.Text = "Enlever"
        Me.btnRemoveReplaceItem.UseVisualStyleBackColor = True
        Me.btnRemoveReplaceItem.Visible = False
        '
        'lvReplaceList
        '
        Me.lvReplaceList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvReplaceList.FullRowSelect = True
        Me.lvReplaceList.GridLines = True
        Me.lvReplaceList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvReplaceList.Location = New System.Drawing.Point(168, 27)
        Me.lvReplaceList.Name = "lvReplaceList"
        Me.lvReplaceList.Size = New System.Drawing.Size(144, 112)
        Me.lvReplaceList.TabIndex = 37
        Me.lvReplaceList.UseCompatibleStateImageBehavior = False
        Me.lvReplaceList.View = System.Windows.Forms.View.Details
        Me.lvReplaceList.Visible = False
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Remplacer"
        Me.ColumnHeader3.Width = 67
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Par"
        Me.ColumnHeader4.Width = 72
        '
        'chkReplace
        '
        Me.chkReplace.AutoSize = True
        Me.chkReplace.Location = New System.Drawing.Point(15, 4)
        Me.chkReplace.Name = "chkReplace"
        Me.chkReplace.Size = New System.Drawing.Size(80, 17)
        Me.chkReplace.TabIndex = 36
        Me.chkReplace.Text = "Remplacer:"
        Me.chkReplace.UseVisualStyleBackColor = True
        '
        'chkDeleteCharacters
        '
        Me.chkDeleteCharacters.AutoSize = True
        Me.chkDeleteCharacters.Location = New System.Drawing.Point(6, 151)
        Me.chkDeleteCharacters.Name = "chkDeleteCharacters"
        Me.chkDeleteCharacters.Size = New System.Drawing.Size(145, 17)
        Me.chkDeleteCharacters.TabIndex = 34
        Me.chkDeleteCharacters.Text = "Supprimer les caractères:"
        Me.chkDeleteCharacters.UseVisualStyleBackColor = True
        '
        'chkNoAccent
        '
        Me.chkNoAccent.AutoSize = True
        Me.chkNoAccent.Location = New System.Drawing.Point(329, 52)
        Me.chkNoAccent.Name = "chkNoAccent"
        Me.chkNoAccent.Size = New System.Drawing.Size(130, 17)
        Me.chkNoAccent.TabIndex = 33
        Me.chkNoAccent.Text = "Supprimer les accents"
        Me.chkNoAccent.UseVisualStyleBackColor = True
        '
        'chkToUpperCase
        '
        Me.chkToUpperCase.AutoSize = True
        Me.chkToUpperCase.Location = New System.Drawing.Point(329, 29)
        Me.chkToUpperCase.Name = "chkToUpperCase"
        Me.chkToUpperCase.Size = New System.Drawing.Size(147, 17)
        Me.chkToUpperCase.TabIndex = 32
        Me.chkToUpperCase.Text = "Mettre tout en majuscules"
        Me.chkToUpperCase.UseVisualStyleBackColor = True
        '
        'chkToLowerCase
        '
        Me.chkToLowerCase.AutoSize = True
        Me.chkToLowerCase.Location = New System.Drawing.Point(329, 6)
        Me.chkToLowerCase.Name = "chkToLowerCase"
        Me.chkToLowerCase.Size = New System.Drawing.Size(147, 17)
        Me.chkToLowerCase.TabIndex = 31
        Me.chkToLowerCase.Text = "Mettre tout en minuscules"
        Me.chkToLowerCase.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.chkReplaceKeepSameLength)
        Me.TabPage2.Controls.Add(Me.chkReplaceFillWith)
        Me.TabPage2.Controls.Add(Me.cmbReplaceFillWith)
        Me.TabPage2.Controls.Add(Me.txtInsertFrom)
        Me.TabPage2.Controls.Add(Me.numInsertFrom)
        Me.TabPage2.Controls.Add(Me.chkInsertFrom)
        Me.TabPage2.Controls.Add(Me.txtReplaceBy)
        Me.TabPage2.Controls.Add(Me.lblReplaceBy)
        Me.TabPage2.Controls.Add(Me.numReplaceFrom)
        Me.TabPage2.Controls.Add(Me.chkReplaceFrom)
        Me.TabPage2.Controls.Add(Me.numDeleteLength)
        Me.TabPage2.Controls.Add(Me.numDeleteFrom)
        Me.TabPage2.Controls.Add(Me.lblDeleteLenght)
        Me.TabPage2.Controls.Add(Me.chkDeleteFrom)
        Me.TabPage2.Controls.Add(Me.lblForceLentght)
        Me.TabPage2.Controls.Add(Me.numForceLenght)
        Me.TabPage2.Controls.Add(Me.lblTruncateLastCaracters)
        Me.TabPage2.Controls.Add(Me.numTruncateLast)
        Me.TabPage2.Controls.Add(Me.lblTruncateFirstCaracters)
        Me.TabPage2.Controls.Add(Me.numTruncateFirst)
        Me.TabPage2.Controls.Add(Me.chkTruncateLast)
        Me.TabPage2.Controls.Add(Me.chkTruncateFirst)
        Me.TabPage2.Controls.Add(Me.cmbCompleteWith)
        Me.TabPage2.Controls.Add(Me.lblCompleteWith)
        Me.TabPage2.Controls.Add(Me.lblTruncate)
        Me.TabPage2.Controls.Add(Me.numTruncate)
        Me.TabPage2.Controls.Add(Me.rdForceLength)
        Me.TabPage2.Controls.Add(Me.rdTruncate)
        Me.TabPage2.Controls.Add(Me.rdKeepLength)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(481, 172)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opérations sur la longueur du nom"
        '
        'chkReplaceKeepSameLength
        '
        Me.chkReplaceKeepSameLength.AutoSize = True
        Me.chkReplaceKeepSameLength.Location = New System.Drawing.Point(36, 124)
        Me.chkReplaceKeepSameLength.Name = "chkReplaceKeepSameLength"
        Me.chkReplaceKeepSameLength.Size = New System.Drawing.Size(160, 17)
        Me.chkReplaceKeepSameLength.TabIndex = 67
        Me.chkReplaceKeepSameLength.Text = "Conserver la même longueur"
        Me.chkReplaceKeepSameLength.UseVisualStyleBackColor = True
        Me.chkReplaceKeepSameLength.Visible = False
        '
        'chkReplaceFillWith
        '
        Me.chkReplaceFillWith.AutoSize = True
        Me.chkReplaceFillWith.Location = New System.Drawing.Point(210, 124)
        Me.chkReplaceFillWith.Name = "chkReplaceFillWith"
        Me.chkReplaceFillWith.Size = New System.Drawing.Size(167, 17)
        Me.chkReplaceFillWith.TabIndex = 66
        Me.chkReplaceFillWith.Text = "Compléter si nécessaire avec:"
        Me.chkReplaceFillWith.UseVisualStyleBackColor = True
        Me.chkReplaceFillWith.Visible = False
        '
        'cmbReplaceFillWith
        '
        Me.cmbReplaceFillWith.FormattingEnabled = True
        Me.cmbReplaceFillWith.Items.AddRange(New Object() {"(espaces)", "_", "-", "#", "@", "0", "+", ":", "~"})
        Me.cmbReplaceFillWith.Location = New System.Drawing.Point(392, 122)
        Me.cmbReplaceFillWith.MaxLength = 1
        Me.cmbReplaceFillWith.Name = "cmbReplaceFillWith"
        Me.cmbReplaceFillWith.Size = New System.Drawing.Size(81, 21)
        Me.cmbReplaceFillWith.TabIndex = 64
        Me.cmbReplaceFillWith.Visible = False
        '
        'txtInsertFrom
        '
        Me.txtInsertFrom.Location = New System.Drawing.Point(276, 146)
        Me.txtInsertFrom.Name = "txtInsertFrom"
        Me.txtInsertFrom.Size = New System.Drawing.Size(199, 20)
        Me.txtInsertFrom.TabIndex = 63
        Me.txtInsertFrom.Visible = False
        '
        'numInsertFrom
        '
        Me.numInsertFrom.Location = New System.Drawing.Point(193, 147)
        Me.numInsertFrom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numInsertFrom.Name = "numInsertFrom"
        Me.numInsertFrom.Size = New System.Drawing.Size(39, 20)
        Me.numInsertFrom.TabIndex = 61
        Me.numInsertFrom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numInsertFrom.Visible = False
        '
        'chkInsertFrom
        '
        Me.chkInsertFrom.AutoSize = True
        Me.chkInsertFrom.Location = New System.Drawing.Point(9, 148)
        Me.chkInsertFrom.Name = "chkInsertFrom"
        Me.chkInsertFrom.Size = New System.Drawing.Size(123, 17)
        Me.chkInsertFrom.TabIndex = 60
        Me.chkInsertFrom.Text = "Insérer à la position :"
        Me.chkInsertFrom.UseVisualStyleBackColor = True
        '
        'txtReplaceBy
        '
        Me.txtReplaceBy.Location = New System.Drawing.Point(277, 99)
        Me.txtReplaceBy.Name = "txtReplaceBy"
        Me.txtReplaceBy.Size = New System.Drawing.Size(199, 20)
        Me.txtReplaceBy.TabIndex = 59
        Me.txtReplaceBy.Visible = False
        '
        'lblReplaceBy
        '
        Me.lblReplaceBy.AutoSize = True
        Me.lblReplaceBy.Location = New System.Drawing.Point(243, 102)
        Me.lblReplaceBy.Name = "lblReplaceBy"
        Me.lblReplaceBy.Size = New System.Drawing.Size(28, 13)
        Me.lblReplaceBy.TabIndex = 58
        Me.lblReplaceBy.Text = "par :"
        Me.lblReplaceBy.Visible = False
        '
        'numReplaceFrom
        '
        Me.numReplaceFrom.Location = New System.Drawing.Point(194, 100)
        Me.numReplaceFrom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numReplaceFrom.Name = "numReplaceFrom"
        Me.numReplaceFrom.Size = New System.Drawing.Size(39, 20)
        Me.numReplaceFrom.TabIndex = 57
        Me.numReplaceFrom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numReplaceFrom.Visible = False
        '
        'chkReplaceFrom
        '
        Me.chkReplaceFrom.AutoSize = True
        Me.chkReplaceFrom.Location = New System.Drawing.Point(10, 101)
        Me.chkReplaceFrom.Name = "chkReplaceFrom"
        Me.chkReplaceFrom.Size = New System.Drawing.Size(183, 17)
        Me.chkReplaceFrom.TabIndex = 56
        Me.chkReplaceFrom.Text = "Remplacer à partir de la position :"
        Me.chkReplaceFrom.UseVisualStyleBackColor = True
        '
        'numDeleteLength
        '
        Me.numDeleteLength.Location = New System.Drawing.Point(356, 77)
        Me.numDeleteLength.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDeleteLength.Name = "numDeleteLength"
        Me.numDeleteLength.Size = New System.Drawing.Size(39, 20)
        Me.numDeleteLength.TabIndex = 55
        Me.numDeleteLength.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDeleteLength.Visible = False
        '
        'numDeleteFrom
        '
        Me.numDeleteFrom.Location = New System.Drawing.Point(194, 77)
        Me.numDeleteFrom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDeleteFrom.Name = "numDeleteFrom"
        Me.numDeleteFrom.Size = New System.Drawing.Size(39, 20)
        Me.numDeleteFrom.TabIndex = 54
        Me.numDeleteFrom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDeleteFrom.Visible = False
        '
        'lblDeleteLenght
        '
        Me.lblDeleteLenght.AutoSize = True
        Me.lblDeleteLenght.Location = New System.Drawing.Point(243, 79)
        Me.lblDeleteLenght.Name = "lblDeleteLenght"
        Me.lblDeleteLenght.Size = New System.Drawing.Size(107, 13)
        Me.lblDeleteLenght.TabIndex = 53
        Me.lblDeleteLenght.Text = "sur une longueur de :"
        Me.lblDeleteLenght.Visible = False
        '
        'chkDeleteFrom
        '
        Me.chkDeleteFrom.AutoSize = True
        Me.chkDeleteFrom.Location = New System.Drawing.Point(10, 78)
        Me.chkDeleteFrom.Name = "chkDeleteFrom"
        Me.chkDeleteFrom.Size = New System.Drawing.Size(179, 17)
        Me.chkDeleteFrom.TabIndex = 52
        Me.chkDeleteFrom.Text = "Supprimer à partir de la position :"
        Me.chkDeleteFrom.UseVisualStyleBackColor = True
        '
        'lblForceLentght
        '
        Me.lblForceLentght.AutoSize = True
        Me.lblForceLentght.Location = New System.Drawing.Point(176, 54)
        Me.lblForceLentght.Name = "lblForceLentght"
        Me.lblForceLentght.Size = New System.Drawing.Size(57, 13)
        Me.lblForceLentght.TabIndex = 51
        Me.lblForceLentght.Text = "caractères"
        Me.lblForceLentght.Visible = False
        '
        'numForceLenght
        '
        Me.numForceLenght.Location = New System.Drawing.Point(131, 52)
        Me.numForceLenght.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.numForceLenght.Name = "numForceLenght"
        Me.numForceLenght.Size = New System.Drawing.Size(39, 20)
        Me.numForceLenght.TabIndex = 50
        Me.numForceLenght.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.numForceLenght.Visible = False
        '
        'lblTruncateLastCaracters
        '
        Me.lblTruncateLastCaracters.AutoSize = True
        Me.lblTruncateLastCaracters.Location = New System.Drawing.Point(419, 31)
        Me.lblTruncateLastCaracters.Name = "lblTruncateLastCaracters"
        Me.lblTruncateLastCaracters.Size = New System.Drawing.Size(57, 13)
        Me.lblTruncateLastCaracters.TabIndex = 49
        Me.lblTruncateLastCaracters.Text = "caractères"
        Me.lblTruncateLastCaracters.Visible = False
        '
        'numTruncateLast
        '
        Me.numTruncateLast.Location = New System.Drawing.Point(374, 29)
        Me.numTruncateLast.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTruncateLast.Name = "numTruncateLast"
        Me.numTruncateLast.Size = New System.Drawing.Size(39, 20)
        Me.numTruncateLast.TabIndex = 48
        Me.numTruncateLast.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTruncateLast.Visible = False
        '
        'lblTruncateFirstCaracters
        '
        Me.lblTruncateFirstCaracters.AutoSize = True
        Me.lblTruncateFirstCaracters.Location = New System.Drawing.Point(419, 8)
        Me.lblTruncateFirstCaracters.Name = "lblTruncateFirstCaracters"
        Me.lblTruncateFirstCaracters.Size = New System.Drawing.Size(57, 13)
        Me.lblTruncateFirstCaracters.TabIndex = 47
        Me.lblTruncateFirstCaracters.Text = "caractères"
        Me.lblTruncateFirstCaracters.Visible = False
        '
        'numTruncateFirst
        '
        Me.numTruncateFirst.Location = New System.Drawing.Point(374, 6)
        Me.numTruncateFirst.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTruncateFirst.Name = "numTruncateFirst"
        Me.numTruncateFirst.Size = New System.Drawing.Size(39, 20)
        Me.numTruncateFirst.TabIndex = 46
        Me.numTruncateFirst.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTruncateFirst.Visible = False
        '
        'chkTruncateLast
        '
        Me.chkTruncateLast.AutoSize = True
        Me.chkTruncateLast.Location = New System.Drawing.Point(246, 30)
        Me.chkTruncateLast.Name = "chkTruncateLast"
        Me.chkTruncateLast.Size = New System.Drawing.Size(112, 17)
        Me.chkTruncateLast.TabIndex = 45
        Me.chkTruncateLast.Text = "Tronquer la fin de:"
        Me.chkTruncateLast.UseVisualStyleBackColor = True
        '
        'chkTruncateFirst
        '
        Me.chkTruncateFirst.AutoSize = True
        Me.chkTruncateFirst.Location = New System.Drawing.Point(246, 7)
        Me.chkTruncateFirst.Name = "chkTruncateFirst"
        Me.chkTruncateFirst.Size = New System.Drawing.Size(131, 17)
        Me.chkTruncateFirst.TabIndex = 44
        Me.chkTruncateFirst.Text = "Tronquer le début de :"
        Me.chkTruncateFirst.UseVisualStyleBackColor = True
        '
        'cmbCompleteWith
        '
        Me.cmbCompleteWith.FormattingEnabled = True
        Me.cmbCompleteWith.Items.AddRange(New Object() {"(espaces)", "_", "-", "#", "@", "0", "+", ":", "~"})
        Me.cmbCompleteWith.Location = New System.Drawing.Point(329, 51)
        Me.cmbCompleteWith.MaxLength = 1
        Me.cmbCompleteWith.Name = "cmbCompleteWith"
        Me.cmbCompleteWith.Size = New System.Drawing.Size(84, 21)
        Me.cmbCompleteWith.TabIndex = 38
        Me.cmbCompleteWith.Visible = False
        '
        'lblCompleteWith
        '
        Me.lblCompleteWith.AutoSize = True
        Me.lblCompleteWith.Location = New System.Drawing.Point(243, 54)
        Me.lblCompleteWith.Name = "lblCompleteWith"
        Me.lblCompleteWith.Size = New System.Drawing.Size(84, 13)
        Me.lblCompleteWith.TabIndex = 43
        Me.lblCompleteWith.Text = "Compléter avec:"
        Me.lblCompleteWith.Visible = False
        '
        'lblTruncate
        '
        Me.lblTruncate.AutoSize = True
        Me.lblTruncate.Location = New System.Drawing.Point(176, 31)
        Me.lblTruncate.Name = "lblTruncate"
        Me.lblTruncate.Size = New System.Drawing.Size(57, 13)
        Me.lblTruncate.TabIndex = 42
        Me.lblTruncate.Text = "caractères"
        Me.lblTruncate.Visible = False
        '
        'numTruncate
        '
        Me.numTruncate.Location = New System.Drawing.Point(131, 29)
        Me.numTruncate.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.numTruncate.Name = "numTruncate"
        Me.numTruncate.Size = New System.Drawing.Size(39, 20)
        Me.numTruncate.TabIndex = 41
        Me.numTruncate.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.numTruncate.Visible = False
        '
        'rdForceLength
        '
        Me.rdForceLength.AutoSize = True
        Me.rdForceLength.Location = New System.Drawing.Point(13, 52)
        Me.rdForceLength.Name = "rdForceLength"
        Me.rdForceLength.Size = New System.Drawing.Size(122, 17)
        Me.rdForceLength.TabIndex = 40
        Me.rdForceLength.TabStop = True
        Me.rdForceLength.Text = "Forcer la longueur à:"
        Me.rdForceLength.UseVisualStyleBackColor = True
        '
        'rdTruncate
        '
        Me.rdTruncate.AutoSize = True
        Me.rdTruncate.Location = New System.Drawing.Point(13, 29)
        Me.rdTruncate.Name = "rdTruncate"
        Me.rdTruncate.Size = New System.Drawing.Size(83, 17)
        Me.rdTruncate.TabIndex = 39
        Me.rdTruncate.TabStop = True
        Me.rdTruncate.Text = "Tronquer à :"
        Me.rdTruncate.UseVisualStyleBackColor = True
        '
        'rdKeepLength
        '
        Me.rdKeepLength.AutoSize = True
        Me.rdKeepLength.Checked = True
        Me.rdKeepLength.Location = New System.Drawing.Point(13, 6)
        Me.rdKeepLength.Name = "rdKeepLength"
        Me.rdKeepLength.Size = New System.Drawing.Size(128, 17)
        Me.rdKeepLength.TabIndex = 38
        Me.rdKeepLength.TabStop = True
        Me.rdKeepLength.Text = "Conserver la longueur"
        Me.rdKeepLength.UseVisualStyleBackColor = True
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.FormattingEnabled = True
        Me.cmbSortOrder.Items.AddRange(New Object() {"Ordre établi précédemment", "Ordre alphabétique avant traitement", "Ordre alphabétique après traitement", "Ordre alphabétique inverse avant traitement", "Ordre alphabétique inverse après traitement", "Date de création - du plus ancien au plus récent", "Date de création - du plus récent au plus ancien", "Date de sauvegarde - du plus ancien au plus récent", "Date de sauvegarde - du plus récent au plus ancien", "Taille - ordre croissant", "Taille - ordre décroissant"})
        Me.cmbSortOrder.Location = New System.Drawing.Point(197, 2)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(292, 21)
        Me.cmbSortOrder.TabIndex = 39
        '
        'lblNumberFrom
        '
        Me.lblNumberFrom.AutoSize = True
        Me.lblNumberFrom.Location = New System.Drawing.Point(162, 49)
        Me.lblNumberFrom.Name = "lblNumberFrom"
        Me.lblNumberFrom.Size = New System.Drawing.Size(106, 13)
        Me.lblNumberFrom.TabIndex = 38
        Me.lblNumberFrom.Text = "Numéroter à partir de"
        '
        'numNumberFrom
        '
        Me.numNumberFrom.Location = New System.Drawing.Point(272, 47)
        Me.numNumberFrom.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.numNumberFrom.Name = "numNumberFrom"
        Me.numNumberFrom.Size = New System.Drawing.Size(86, 20)
        Me.numNumberFrom.TabIndex = 37
        Me.numNumberFrom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblDigits
        '
        Me.lblDigits.AutoSize = True
        Me.lblDigits.Location = New System.Drawing.Point(361, 27)
        Me.lblDigits.Name = "lblDigits"
        Me.lblDigits.Size = New System.Drawing.Size(47, 13)
        Me.lblDigits.TabIndex = 36
        Me.lblDigits.Text = "chiffre(s)"
        '
        'lblAtLeast
        '
        Me.lblAtLeast.AutoSize = True
        Me.lblAtLeast.Location = New System.Drawing.Point(260, 27)
        Me.lblAtLeast.Name = "lblAtLeast"
        Me.lblAtLeast.Size = New System.Drawing.Size(50, 13)
        Me.lblAtLeast.TabIndex = 35
        Me.lblAtLeast.Text = "Au moins"
        '
        'numMinDigits
        '
        Me.numMinDigits.Location = New System.Drawing.Point(316, 25)
        Me.numMinDigits.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.numMinDigits.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numMinDigits.Name = "numMinDigits"
        Me.numMinDigits.Size = New System.Drawing.Size(39, 20)
        Me.numMinDigits.TabIndex = 34
        Me.numMinDigits.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnRenamePreview
        '
        Me.btnRenamePreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRenamePreview.Location = New System.Drawing.Point(423, 104)
        Me.btnRenamePreview.Name = "btnRenamePreview"
        Me.btnRenamePreview.Size = New System.Drawing.Size(75, 23)
        Me.btnRenamePreview.TabIndex = 32
        Me.btnRenamePreview.Text = "Prévisualiser"
        Me.btnRenamePreview.UseVisualStyleBackColor = True
        '
        'rdNoNumbering
        '
        Me.rdNoNumbering.AutoSize = True
        Me.rdNoNumbering.Location = New System.Drawing.Point(4, 412)
        Me.rdNoNumbering.Name = "rdNoNumbering"
        Me.rdNoNumbering.Size = New System.Drawing.Size(131, 17)
        Me.rdNoNumbering.TabIndex = 33
        Me.rdNoNumbering.Text = "Pas de numéro d'ordre"
        Me.rdNoNumbering.UseVisualStyleBackColor = True
        '
        'rdNumberAfterSuffix
        '
        Me.rdNumberAfterSuffix.AutoSize = True
        Me.rdNumberAfterSuffix.Location = New System.Drawing.Point(3, 389)
        Me.rdNumberAfterSuffix.Name = "rdNumberAfterSuffix"
        Me.rdNumberAfterSuffix.Size = New System.Drawing.Size(170, 17)
        Me.rdNumberAfterSuffix.TabIndex = 22
        Me.rdNumberAfterSuffix.Text = "Numéro d'ordre après le suffixe"
        Me.rdNumberAfterSuffix.UseVisualStyleBackColor = True
        '
        'rdNumberBeforeSuffix
        '
        Me.rdNumberBeforeSuffix.AutoSize = True
        Me.rdNumberBeforeSuffix.Checked = True
        Me.rdNumberBeforeSuffix.Location = New System.Drawing.Point(3, 340)
        Me.rdNumberBeforeSuffix.Name = "rdNumberBeforeSuffix"
        Me.rdNumberBeforeSuffix.Size = New System.Drawing.Size(171, 17)
        Me.rdNumberBeforeSuffix.TabIndex = 21
        Me.rdNumberBeforeSuffix.TabStop = True
        Me.rdNumberBeforeSuffix.Text = "Numéro d'ordre avant le suffixe"
        Me.rdNumberBeforeSuffix.UseVisualStyleBackColor = True
        '
        'rdNumberAfterPrefix
        '
        Me.rdNumberAfterPrefix.AutoSize = True
        Me.rdNumberAfterPrefix.Location = New System.Drawing.Point(3, 98)
        Me.rdNumberAfterPrefix.Name = "rdNumberAfterPrefix"
        Me.rdNumberAfterPrefix.Size = New System.Drawing.Size(171, 17)
        Me.rdNumberAfterPrefix.TabIndex = 20
        Me.rdNumberAfterPrefix.Text = "Numéro d'ordre après le préfixe"
        Me.rdNumberAfterPrefix.UseVisualStyleBackColor = True
        '
        'rdNumberBeforePrefix
        '
        Me.rdNumberBeforePrefix.AutoSize = True
        Me.rdNumberBeforePrefix.Location = New System.Drawing.Point(1, 3)
        Me.rdNumberBeforePrefix.Name = "rdNumberBeforePrefix"
        Me.rdNumberBeforePrefix.Size = New System.Drawing.Size(172, 17)
        Me.rdNumberBeforePrefix.TabIndex = 19
        Me.rdNumberBeforePrefix.Text = "Numéro d'ordre avant le préfixe"
        Me.rdNumberBeforePrefix.UseVisualStyleBackColor = True
        '
        'txtPrefix
        '
        Me.txtPrefix.Location = New System.Drawing.Point(49, 78)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(451, 20)
        Me.txtPrefix.TabIndex = 13
        '
        'chkUseFileName
        '
        Me.chkUseFileName.AutoSize = True
        Me.chkUseFileName.Location = New System.Drawing.Point(31, 121)
        Me.chkUseFileName.Name = "chkUseFileName"
        Me.chkUseFileName.Size = New System.Drawing.Size(137, 17)
        Me.chkUseFileName.TabIndex = 18
        Me.chkUseFileName.Text = "Utiliser le nom du fichier"
        Me.chkUseFileName.UseVisualStyleBackColor = True
        '
        'lblPrefix
        '
        Me.lblPrefix.AutoSize = True
        Me.lblPrefix.Location = New System.Drawing.Point(-3, 81)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(39, 13)
        Me.lblPrefix.TabIndex = 12
        Me.lblPrefix.Text = "Préfixe"
        '
        'txtSuffix
        '
        Me.txtSuffix.Location = New System.Drawing.Point(42, 363)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(458, 20)
        Me.txtSuffix.TabIndex = 16
        '
        'lblSuffix
        '
        Me.lblSuffix.AutoSize = True
        Me.lblSuffix.Location = New System.Drawing.Point(-3, 366)
        Me.lblSuffix.Name = "lblSuffix"
        Me.lblSuffix.Size = New System.Drawing.Size(39, 13)
        Me.lblSuffix.TabIndex = 15
        Me.lblSuffix.Text = "Suffixe"
        '
        'btnDoProcess
        '
        Me.btnDoProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDoProcess.Enabled = False
        Me.btnDoProcess.Location = New System.Drawing.Point(449, 571)
        Me.btnDoProcess.Name = "btnDoProcess"
        Me.btnDoProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnDoProcess.TabIndex = 27
        Me.btnDoProcess.Text = "Effectuer"
        Me.btnDoProcess.UseVisualStyleBackColor = True
        '
        'btnChooseDestinationPath
        '
        Me.btnChooseDestinationPath.Location = New System.Drawing.Point(446, 8)
        Me.btnChooseDestinationPath.Name = "btnChooseDestinationPath"
        Me.btnChooseDestinationPath.Size = New System.Drawing.Size(75, 23)
        Me.btnChooseDestinationPath.TabIndex = 25
        Me.btnChooseDestinationPath.Text = "Parcourir..."
        Me.btnChooseDestinationPath.UseVisualStyleBackColor = True
        '
        'txtDestinationPath
        '
        Me.txtDestinationPath.Location = New System.Drawing.Point(173, 10)
        Me.txtDestinationPath.Name = "txtDestinationPath"
        Me.txtDestinationPath.Size = New System.Drawing.Size(270, 20)
        Me.txtDestinationPath.TabIndex = 24
        '
        'rdFileDelete
        '
        Me.rdFileDelete.AutoSize = True
        Me.rdFileDelete.Location = New System.Drawing.Point(3, 539)
        Me.rdFileDelete.Name = "rdFileDelete"
        Me.rdFileDelete.Size = New System.Drawing.Size(31, 17)
        Me.rdFileDelete.TabIndex = 23
        Me.rdFileDelete.Text = "  "
        Me.rdFileDelete.UseVisualStyleBackColor = True
        '
        'rdFileRename
        '
        Me.rdFileRename.AutoSize = True
        Me.rdFileRename.Location = New System.Drawing.Point(3, 57)
        Me.rdFileRename.Name = "rdFileRename"
        Me.rdFileRename.Size = New System.Drawing.Size(128, 17)
        Me.rdFileRename.TabIndex = 22
        Me.rdFileRename.Text = "Renommer les images"
        Me.rdFileRename.UseVisualStyleBackColor = True
        '
        'rdFileMove
        '
        Me.rdFileMove.AutoSize = True
        Me.rdFileMove.Location = New System.Drawing.Point(3, 34)
        Me.rdFileMove.Name = "rdFileMove"
        Me.rdFileMove.Size = New System.Drawing.Size(143, 17)
        Me.rdFileMove.TabIndex = 21
        Me.rdFileMove.Text = "Déplacer les images vers"
        Me.rdFileMove.UseVisualStyleBackColor = True
        '
        'rdFileCopy
        '
        Me.rdFileCopy.AutoSize = True
        Me.rdFileCopy.Checked = True
        Me.rdFileCopy.Location = New System.Drawing.Point(3, 11)
        Me.rdFileCopy.Name = "rdFileCopy"
        Me.rdFileCopy.Size = New System.Drawing.Size(133, 17)
        Me.rdFileCopy.TabIndex = 20
        Me.rdFileCopy.TabStop = True
        Me.rdFileCopy.Text = "Copier les images dans"
        Me.rdFileCopy.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(3, 571)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 29
        Me.btnCancel.Text = "Annuler"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lvRenamePreview
        '
        Me.lvRenamePreview.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvRenamePreview.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvRenamePreview.FullRowSelect = True
        Me.lvRenamePreview.GridLines = True
        Me.lvRenamePreview.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvRenamePreview.Location = New System.Drawing.Point(3, 6)
        Me.lvRenamePreview.Name = "lvRenamePreview"
        Me.lvRenamePreview.Size = New System.Drawing.Size(560, 537)
        Me.lvRenamePreview.TabIndex = 30
        Me.lvRenamePreview.UseCompatibleStateImageBehavior = False
        Me.lvRenamePreview.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "N°"
        Me.ColumnHeader1.Width = 36
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Nom originel"
        Me.ColumnHeader2.Width = 145
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Nouveau nom"
        Me.ColumnHeader5.Width = 133
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Répertoire"
        Me.ColumnHeader6.Width = 122
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Remarques"
        Me.ColumnHeader7.Width = 120
        '
        'splMain
        '
        Me.splMain.Location = New System.Drawing.Point(3, 3)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.btnHelp)
        Me.splMain.Panel1.Controls.Add(Me.btnCancel)
        Me.splMain.Panel1.Controls.Add(Me.btnDoProcess)
        Me.splMain.Panel1.Controls.Add(Me.chkKeepLinksActive)
        Me.splMain.Panel1.Controls.Add(Me.lblDeleteImage)
        Me.splMain.Panel1.Controls.Add(Me.pnlDeleteWarning)
        Me.splMain.Panel1.Controls.Add(Me.rdFileCopy)
        Me.splMain.Panel1.Controls.Add(Me.rdFileMove)
        Me.splMain.Panel1.Controls.Add(Me.rdFileRename)
        Me.splMain.Panel1.Controls.Add(Me.pnlRenameOptions)
        Me.splMain.Panel1.Controls.Add(Me.rdFileDelete)
        Me.splMain.Panel1.Controls.Add(Me.txtDestinationPath)
        Me.splMain.Panel1.Controls.Add(Me.btnChooseDestinationPath)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.btnPreviewExport)
        Me.splMain.Panel2.Controls.Add(Me.pgbUpdating)
        Me.splMain.Panel2.Controls.Add(Me.pctConflictWarning)
        Me.splMain.Panel2.Controls.Add(Me.lblConflictStatus)
        Me.splMain.Panel2.Controls.Add(Me.lblFileCount)
        Me.splMain.Panel2.Controls.Add(Me.lvRenamePreview)
        Me.splMain.Size = New System.Drawing.Size(1150, 599)
        Me.splMain.SplitterDistance = 560
        Me.splMain.SplitterWidth = 8
        Me.splMain.TabIndex = 31
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Image = My.Resources.grp_Help
        Me.btnHelp.Location = New System.Drawing.Point(218, 538)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 56)
        Me.btnHelp.TabIndex = 32
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnHelp.Visible = False
        '
        'chkKeepLinksActive
        '
        Me.chkKeepLinksActive.AutoSize = True
        Me.chkKeepLinksActive.Location = New System.Drawing.Point(173, 34)
        Me.chkKeepLinksActive.Name = "chkKeepLinksActive"
        Me.chkKeepLinksActive.Size = New System.Drawing.Size(152, 17)
        Me.chkKeepLinksActive.TabIndex = 31
        Me.chkKeepLinksActive.Text = "Dupliquer aussi les repères"
        Me.chkKeepLinksActive.UseVisualStyleBackColor = True
        '
        'lblDeleteImage
        '
        Me.lblDeleteImage.AutoSize = True
        Me.lblDeleteImage.Location = New System.Drawing.Point(83, 541)
        Me.lblDeleteImage.Name = "lblDeleteImage"
        Me.lblDeleteImage.Size = New System.Drawing.Size(106, 13)
        Me.lblDeleteImage.TabIndex = 30
        Me.lblDeleteImage.Text = "Supprimer les images"
        '
        'pnlDeleteWarning
        '
        Me.pnlDeleteWarning.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlDeleteWarning.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlDeleteWarning.Location = New System.Drawing.Point(25, 522)
        Me.pnlDeleteWarning.Name = "pnlDeleteWarning"
        Me.pnlDeleteWarning.Size = New System.Drawing.Size(52, 52)
        Me.pnlDeleteWarning.TabIndex = 26
        Me.pnlDeleteWarning.TabStop = False
        '
        'btnPreviewExport
        '
        Me.btnPreviewExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreviewExport.Location = New System.Drawing.Point(417, 571)
        Me.btnPreviewExport.Name = "btnPreviewExport"
        Me.btnPreviewExport.Size = New System.Drawing.Size(107, 23)
        Me.btnPreviewExport.TabIndex = 34
        Me.btnPreviewExport.Text = "Exporter la liste"
        Me.btnPreviewExport.UseVisualStyleBackColor = True
        '
        'pgbUpdating
        '
        Me.pgbUpdating.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pgbUpdating.Location = New System.Drawing.Point(58, 557)
        Me.pgbUpdating.Name = "pgbUpdating"
        Me.pgbUpdating.Size = New System.Drawing.Size(502, 23)
        Me.pgbUpdating.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pgbUpdating.TabIndex = 35
        Me.pgbUpdating.Visible = False
        '
        'pctConflictWarning
        '
        Me.pctConflictWarning.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pctConflictWarning.Location = New System.Drawing.Point(3, 546)
        Me.pctConflictWarning.Name = "pctConflictWarning"
        Me.pctConflictWarning.Size = New System.Drawing.Size(46, 50)
        Me.pctConflictWarning.TabIndex = 33
        Me.pctConflictWarning.TabStop = False
        Me.pctConflictWarning.Visible = False
        '
        'lblConflictStatus
        '
        Me.lblConflictStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblConflictStatus.AutoSize = True
        Me.lblConflictStatus.Location = New System.Drawing.Point(55, 567)
        Me.lblConflictStatus.Name = "lblConflictStatus"
        Me.lblConflictStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblConflictStatus.TabIndex = 32
        '
        'lblFileCount
        '
        Me.lblFileCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFileCount.AutoSize = True
        Me.lblFileCount.Location = New System.Drawing.Point(55, 546)
        Me.lblFileCount.Name = "lblFileCount"
        Me.lblFileCount.Size = New System.Drawing.Size(0, 13)
        Me.lblFileCount.TabIndex = 31
        '
        'dlgListExport
        '
        Me.dlgListExport.DefaultExt = "csv"
        Me.dlgListExport.Filter = "Texte tabulé|*.csv"
        Me.dlgListExport.Title = "Exporter la liste des modifications sous..."
        '
        'bgwListBuild
        '
        Me.bgwListBuild.WorkerSupportsCancellation = True
        '
        'frmFileManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1139, 603)
        Me.Controls.Add(Me.splMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(555, 640)
        Me.Name = "frmFileManager"
        Me.Text = "Gestion des fichiers"
        Me.pnlRenameOptions.ResumeLayout(False)
        Me.pnlRenameOptions.PerformLayout()
        Me.pnlFileNameOptions.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.numInsertFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numReplaceFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDeleteLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDeleteFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numForceLenght, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTruncateLast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTruncateFirst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTruncate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNumberFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMinDigits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel1.PerformLayout()
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.Panel2.PerformLayout()
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.ResumeLayout(False)
        CType(Me.pnlDeleteWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctConflictWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlRenameOptions As System.Windows.Forms.Panel
    Friend WithEvents chkExtensionReplace As System.Windows.Forms.CheckBox
    Friend WithEvents txtNewExtension As System.Windows.Forms.TextBox
    Friend WithEvents chkExtensionUpperCase As System.Windows.Forms.CheckBox
    Friend WithEvents chkExtensionLowerCase As System.Windows.Forms.CheckBox
    Friend WithEvents lblNumberSuffix As System.Windows.Forms.Label
    Friend WithEvents txtNumberSuffix As System.Windows.Forms.TextBox
    Friend WithEvents lblNumberPrefix As System.Windows.Forms.Label
    Friend WithEvents txtNumberPrefix As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbThousandSeparator As System.Windows.Forms.ComboBox
    Friend WithEvents pnlFileNameOptions As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtDeleteCharacters As System.Windows.Forms.TextBox
    Friend WithEvents btnAddReplaceEntry As System.Windows.Forms.Button
    Friend WithEvents txtReplaceWith As System.Windows.Forms.TextBox
    Friend WithEvents txtReplace As System.Windows.Forms.TextBox
    Friend WithEvents btnRemoveReplaceItem As System.Windows.Forms.Button
    Friend WithEvents lvReplaceList As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkReplace As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeleteCharacters As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoAccent As System.Windows.Forms.CheckBox
    Friend WithEvents chkToUpperCase As System.Windows.Forms.CheckBox
    Friend WithEvents chkToLowerCase As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents chkReplaceKeepSameLength As System.Windows.Forms.CheckBox
    Friend WithEvents chkReplaceFillWith As System.Windows.Forms.CheckBox
    Friend WithEvents cmbReplaceFillWith As System.Windows.Forms.ComboBox
    Friend WithEvents txtInsertFrom As System.Windows.Forms.TextBox
    Friend WithEvents numInsertFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkInsertFrom As System.Windows.Forms.CheckBox
    Friend WithEvents txtReplaceBy As System.Windows.Forms.TextBox
    Friend WithEvents lblReplaceBy As System.Windows.Forms.Label
    Friend WithEvents numReplaceFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkReplaceFrom As System.Windows.Forms.CheckBox
    Friend WithEvents numDeleteLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents numDeleteFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDeleteLenght As System.Windows.Forms.Label
    Friend WithEvents chkDeleteFrom As System.Windows.Forms.CheckBox
    Friend WithEvents lblForceLentght As System.Windows.Forms.Label
    Friend WithEvents numForceLenght As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTruncateLastCaracters As System.Windows.Forms.Label
    Friend WithEvents numTruncateLast As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTruncateFirstCaracters As System.Windows.Forms.Label
    Friend WithEvents numTruncateFirst As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkTruncateLast As System.Windows.Forms.CheckBox
    Friend WithEvents chkTruncateFirst As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCompleteWith As System.Windows.Forms.ComboBox
    Friend WithEvents lblCompleteWith As System.Windows.Forms.Label
    Friend WithEvents lblTruncate As System.Windows.Forms.Label
    Friend WithEvents numTruncate As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdForceLength As System.Windows.Forms.RadioButton
    Friend WithEvents rdTruncate As System.Windows.Forms.RadioButton
    Friend WithEvents rdKeepLength As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSortOrder As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumberFrom As System.Windows.Forms.Label
    Friend WithEvents numNumberFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDigits As System.Windows.Forms.Label
    Friend WithEvents lblAtLeast As System.Windows.Forms.Label
    Friend WithEvents numMinDigits As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnRenamePreview As System.Windows.Forms.Button
    Friend WithEvents rdNoNumbering As System.Windows.Forms.RadioButton
    Friend WithEvents rdNumberAfterSuffix As System.Windows.Forms.RadioButton
    Friend WithEvents rdNumberBeforeSuffix As System.Windows.Forms.RadioButton
    Friend WithEvents rdNumberAfterPrefix As System.Windows.Forms.RadioButton
    Friend WithEvents rdNumberBeforePrefix As System.Windows.Forms.RadioButton
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents chkUseFileName As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As System.Windows.Forms.TextBox
    Friend WithEvents lblSuffix As System.Windows.Forms.Label
    Friend WithEvents btnDoProcess As System.Windows.Forms.Button
    Friend WithEvents btnChooseDestinationPath As System.Windows.Forms.Button
    Friend WithEvents txtDestinationPath As System.Windows.Forms.TextBox
    Friend WithEvents rdFileDelete As System.Windows.Forms.RadioButton
    Friend WithEvents rdFileRename As System.Windows.Forms.RadioButton
    Friend WithEvents rdFileMove As System.Windows.Forms.RadioButton
    Friend WithEvents rdFileCopy As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lvRenamePreview As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents splMain As System.Windows.Forms.SplitContainer
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chkKeepLinksActive As CheckBox
    Friend WithEvents lblDeleteImage As Label
    Friend WithEvents pnlDeleteWarning As PictureBox
    Friend WithEvents btnPreviewExport As Button
    Friend WithEvents pgbUpdating As ProgressBar
    Friend WithEvents pctConflictWarning As PictureBox
    Friend WithEvents lblConflictStatus As Label
    Friend WithEvents lblFileCount As Label
    Friend WithEvents dlgListExport As SaveFileDialog
    Friend WithEvents bgwListBuild As System.ComponentModel.BackgroundWorker
    Friend WithEvents dlgFolders As FolderBrowserDialog
End Class
