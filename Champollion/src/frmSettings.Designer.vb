<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tStripSettings = New System.Windows.Forms.ToolStrip()
        Me.btnUndo = New System.Windows.Forms.ToolStripButton()
        Me.btnRedo = New System.Windows.Forms.ToolStripButton()
        Me.usrsettings = New Champollion.usrImageSettings()
        Me.tStripSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStripSettings
        '
        Me.tStripSettings.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tStripSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnUndo, Me.btnRedo})
        Me.tStripSettings.Location = New System.Drawing.Point(0, 0)
        Me.tStripSettings.Name = "tStripSettings"
        Me.tStripSettings.Size = New System.Drawing.Size(271, 39)
        Me.tStripSettings.TabIndex = 0
        '
        'btnUndo
        '
        Me.btnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUndo.Enabled = False
        Me.btnUndo.Image = My.Resources.Resources.grp_previous_settings
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(36, 36)
        Me.btnUndo.Text = "Réglage précédent"
        '
        'btnRedo
        '
        Me.btnRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRedo.Enabled = False
        Me.btnRedo.Image = My.Resources.Resources.grp_next_settings
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Size = New System.Drawing.Size(36, 36)
        Me.btnRedo.Text = "Réglage suivant"
        '
        'usrsettings
        '
        Me.usrsettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.usrsettings.Location = New System.Drawing.Point(0, 39)
        Me.usrsettings.Name = "usrsettings"
        Me.usrsettings.Size = New System.Drawing.Size(271, 547)
        Me.usrsettings.TabIndex = 1
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(271, 586)
        Me.Controls.Add(Me.usrsettings)
        Me.Controls.Add(Me.tStripSettings)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.Text = "Réglages"
        Me.tStripSettings.ResumeLayout(False)
        Me.tStripSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tStripSettings As System.Windows.Forms.ToolStrip
    Friend WithEvents btnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents usrsettings As Champollion.usrImageSettings
End Class
