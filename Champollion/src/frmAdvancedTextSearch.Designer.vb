<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvancedTextSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdvancedTextSearch))
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.chkSubDirectories = New System.Windows.Forms.CheckBox()
        Me.cmbFileType = New System.Windows.Forms.ComboBox()
        Me.lblText = New System.Windows.Forms.Label()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.chkCaseSensitive = New System.Windows.Forms.CheckBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.lvResults = New System.Windows.Forms.ListView()
        Me.clnFileName = New System.Windows.Forms.ColumnHeader()
        Me.clnFolder = New System.Windows.Forms.ColumnHeader()
        Me.clnDate = New System.Windows.Forms.ColumnHeader()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dlgFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'lblFolder
        '
        Me.lblFolder.Location = New System.Drawing.Point(12, 12)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(576, 16)
        Me.lblFolder.Text = "Rechercher les fichiers dans les répertoires:"
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(12, 32)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(540, 20)
        '
        'btnFolder
        '
        Me.btnFolder.Location = New System.Drawing.Point(558, 30)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(30, 24)
        Me.btnFolder.Text = "..."
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'chkSubDirectories
        '
        Me.chkSubDirectories.Checked = True
        Me.chkSubDirectories.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSubDirectories.Location = New System.Drawing.Point(12, 58)
        Me.chkSubDirectories.Name = "chkSubDirectories"
        Me.chkSubDirectories.Size = New System.Drawing.Size(300, 20)
        Me.chkSubDirectories.Text = "Rechercher aussi dans les sous-répertoires"
        Me.chkSubDirectories.UseVisualStyleBackColor = True
        '
        'cmbFileType
        '
        Me.cmbFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFileType.Location = New System.Drawing.Point(320, 57)
        Me.cmbFileType.Name = "cmbFileType"
        Me.cmbFileType.Size = New System.Drawing.Size(268, 21)
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(12, 88)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(120, 16)
        Me.lblText.Text = "Contenu du texte"
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(138, 85)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(300, 20)
        '
        'chkCaseSensitive
        '
        Me.chkCaseSensitive.Location = New System.Drawing.Point(448, 85)
        Me.chkCaseSensitive.Name = "chkCaseSensitive"
        Me.chkCaseSensitive.Size = New System.Drawing.Size(140, 20)
        Me.chkCaseSensitive.Text = "Respecter la casse"
        Me.chkCaseSensitive.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Image = My.Resources.Resources.grp_text_find
        Me.btnStart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStart.Location = New System.Drawing.Point(12, 112)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(200, 28)
        Me.btnStart.Text = "Lancer la recherche"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'lvResults
        '
        Me.lvResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvResults.FullRowSelect = True
        Me.lvResults.UseCompatibleStateImageBehavior = False
        Me.lvResults.View = System.Windows.Forms.View.Details
        Me.lvResults.Location = New System.Drawing.Point(12, 148)
        Me.lvResults.Name = "lvResults"
        Me.lvResults.Size = New System.Drawing.Size(576, 214)
        Me.lvResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnFileName, Me.clnFolder, Me.clnDate})
        '
        'clnFileName
        '
        Me.clnFileName.Width = 180
        Me.clnFileName.Text = "Nom du fichier"
        '
        'clnFolder
        '
        Me.clnFolder.Width = 260
        Me.clnFolder.Text = "Emplacement"
        '
        'clnDate
        '
        Me.clnDate.Width = 120
        Me.clnDate.Text = "Date d'enregistrement"
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Location = New System.Drawing.Point(12, 368)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(576, 16)
        Me.lblStatus.Text = ""
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(498, 392)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 28)
        Me.btnClose.Text = "Fermer"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'dlgFolders
        '
        '
        'frmAdvancedTextSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 430)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lvResults)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.chkCaseSensitive)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.cmbFileType)
        Me.Controls.Add(Me.chkSubDirectories)
        Me.Controls.Add(Me.btnFolder)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.lblFolder)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAdvancedTextSearch"
        Me.Text = "Recherche avancée de textes"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnFolder As System.Windows.Forms.Button
    Friend WithEvents chkSubDirectories As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFileType As System.Windows.Forms.ComboBox
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents chkCaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents lvResults As System.Windows.Forms.ListView
    Friend WithEvents clnFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dlgFolders As System.Windows.Forms.FolderBrowserDialog
End Class
