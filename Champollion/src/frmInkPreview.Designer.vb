<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInkPreview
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
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblMediaName = New System.Windows.Forms.Label()
        Me.btnMediaLoad = New System.Windows.Forms.Button()
        Me.btnSaveMediaAs = New System.Windows.Forms.Button()
        Me.pnlBusy = New System.Windows.Forms.Panel()
        Me.lblBusy = New System.Windows.Forms.Label()
        Me.pnlPreview = New Champollion.mediaView()
        Me.dlgSaveMediaAs = New System.Windows.Forms.SaveFileDialog()
        Me.pnlTop.SuspendLayout()
        Me.pnlBusy.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblMediaName)
        Me.pnlTop.Controls.Add(Me.btnMediaLoad)
        Me.pnlTop.Controls.Add(Me.btnSaveMediaAs)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(584, 34)
        Me.pnlTop.TabIndex = 0
        '
        'lblMediaName
        '
        Me.lblMediaName.AutoEllipsis = True
        Me.lblMediaName.Location = New System.Drawing.Point(6, 10)
        Me.lblMediaName.Name = "lblMediaName"
        Me.lblMediaName.Size = New System.Drawing.Size(300, 16)
        Me.lblMediaName.TabIndex = 0
        '
        'btnMediaLoad
        '
        Me.btnMediaLoad.Image = My.Resources.Resources.grp_image
        Me.btnMediaLoad.Location = New System.Drawing.Point(312, 3)
        Me.btnMediaLoad.Name = "btnMediaLoad"
        Me.btnMediaLoad.Size = New System.Drawing.Size(130, 28)
        Me.btnMediaLoad.TabIndex = 1
        Me.btnMediaLoad.Text = "Charger"
        Me.btnMediaLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMediaLoad.UseVisualStyleBackColor = True
        '
        'btnSaveMediaAs
        '
        Me.btnSaveMediaAs.Image = My.Resources.Resources.grp_save_as
        Me.btnSaveMediaAs.Location = New System.Drawing.Point(448, 3)
        Me.btnSaveMediaAs.Name = "btnSaveMediaAs"
        Me.btnSaveMediaAs.Size = New System.Drawing.Size(130, 28)
        Me.btnSaveMediaAs.TabIndex = 2
        Me.btnSaveMediaAs.Text = "Enregistrer une copie sous..."
        Me.btnSaveMediaAs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSaveMediaAs.UseVisualStyleBackColor = True
        '
        'pnlBusy
        '
        Me.pnlBusy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlBusy.BackColor = System.Drawing.Color.LightYellow
        Me.pnlBusy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBusy.Controls.Add(Me.lblBusy)
        Me.pnlBusy.Location = New System.Drawing.Point(192, 190)
        Me.pnlBusy.Name = "pnlBusy"
        Me.pnlBusy.Size = New System.Drawing.Size(200, 40)
        Me.pnlBusy.TabIndex = 2
        Me.pnlBusy.Visible = False
        '
        'lblBusy
        '
        Me.lblBusy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBusy.Name = "lblBusy"
        Me.lblBusy.TabIndex = 0
        Me.lblBusy.Text = "Prévisualisation..."
        Me.lblBusy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlPreview
        '
        Me.pnlPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPreview.Location = New System.Drawing.Point(0, 34)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(584, 427)
        Me.pnlPreview.TabIndex = 1
        '
        'dlgSaveMediaAs
        '
        Me.dlgSaveMediaAs.Filter = "Fichiers image|*.jpg;*.png;*.bmp;*.tif"
        '
        'frmInkPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 461)
        Me.Controls.Add(Me.pnlBusy)
        Me.Controls.Add(Me.pnlPreview)
        Me.Controls.Add(Me.pnlTop)
        Me.MinimizeBox = False
        Me.Name = "frmInkPreview"
        Me.ShowInTaskbar = False
        Me.Text = "Prévisualisation"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBusy.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblMediaName As System.Windows.Forms.Label
    Friend WithEvents btnMediaLoad As System.Windows.Forms.Button
    Friend WithEvents btnSaveMediaAs As System.Windows.Forms.Button
    Friend WithEvents pnlBusy As System.Windows.Forms.Panel
    Friend WithEvents lblBusy As System.Windows.Forms.Label
    Friend WithEvents pnlPreview As Champollion.mediaView
    Friend WithEvents dlgSaveMediaAs As System.Windows.Forms.SaveFileDialog
End Class
