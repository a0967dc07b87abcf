<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextList
    Inherits Champollion.toolWindowForm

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
        Me.tsList = New System.Windows.Forms.ToolStrip()
        Me.btnLoadText = New System.Windows.Forms.ToolStripButton()
        Me.splMain = New System.Windows.Forms.SplitContainer()
        Me.usrFolders = New Champollion.usrFolders()
        Me.lvTexts = New System.Windows.Forms.ListView()
        Me.clnName = New System.Windows.Forms.ColumnHeader()
        Me.clnDate = New System.Windows.Forms.ColumnHeader()
        Me.clnType = New System.Windows.Forms.ColumnHeader()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.tsList.SuspendLayout()
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsList
        '
        Me.tsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnLoadText})
        Me.tsList.Location = New System.Drawing.Point(0, 0)
        Me.tsList.Name = "tsList"
        Me.tsList.Size = New System.Drawing.Size(684, 25)
        Me.tsList.TabIndex = 0
        '
        'btnLoadText
        '
        Me.btnLoadText.Image = Global.Champollion.My.Resources.Resources.grp_document_new
        Me.btnLoadText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLoadText.Name = "btnLoadText"
        Me.btnLoadText.Text = "Ouvrir cette transcription"
        '
        'splMain
        '
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.Location = New System.Drawing.Point(0, 25)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.usrFolders)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.lvTexts)
        Me.splMain.Size = New System.Drawing.Size(684, 396)
        Me.splMain.SplitterDistance = 220
        Me.splMain.TabIndex = 1
        '
        'usrFolders
        '
        Me.usrFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.usrFolders.fileExtensionsList = ".rtf;.txt"
        Me.usrFolders.Location = New System.Drawing.Point(0, 0)
        Me.usrFolders.Name = "usrFolders"
        Me.usrFolders.Size = New System.Drawing.Size(220, 396)
        Me.usrFolders.TabIndex = 0
        '
        'lvTexts
        '
        Me.lvTexts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnName, Me.clnDate, Me.clnType})
        Me.lvTexts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvTexts.FullRowSelect = True
        Me.lvTexts.HideSelection = False
        Me.lvTexts.Location = New System.Drawing.Point(0, 0)
        Me.lvTexts.MultiSelect = False
        Me.lvTexts.Name = "lvTexts"
        Me.lvTexts.Size = New System.Drawing.Size(460, 396)
        Me.lvTexts.TabIndex = 0
        Me.lvTexts.UseCompatibleStateImageBehavior = False
        Me.lvTexts.View = System.Windows.Forms.View.Details
        '
        'clnName
        '
        Me.clnName.Text = "Nom de la transcription"
        Me.clnName.Width = 240
        '
        'clnDate
        '
        Me.clnDate.Text = "Date du fichier"
        Me.clnDate.Width = 120
        '
        'clnType
        '
        Me.clnType.Text = "Type"
        Me.clnType.Width = 50
        '
        'lblFolder
        '
        Me.lblFolder.AutoEllipsis = True
        Me.lblFolder.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFolder.Location = New System.Drawing.Point(0, 421)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(684, 20)
        Me.lblFolder.TabIndex = 2
        Me.lblFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmTextList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 441)
        Me.Controls.Add(Me.splMain)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.tsList)
        Me.MinimizeBox = False
        Me.Name = "frmTextList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Liste des transcriptions disponibles"
        Me.tsList.ResumeLayout(False)
        Me.tsList.PerformLayout()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsList As System.Windows.Forms.ToolStrip
    Friend WithEvents btnLoadText As System.Windows.Forms.ToolStripButton
    Friend WithEvents splMain As System.Windows.Forms.SplitContainer
    Friend WithEvents usrFolders As Champollion.usrFolders
    Friend WithEvents lvTexts As System.Windows.Forms.ListView
    Friend WithEvents clnName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnType As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblFolder As System.Windows.Forms.Label
End Class
