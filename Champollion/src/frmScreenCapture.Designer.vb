<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScreenCapture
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
        Me.btnZone = New System.Windows.Forms.Button()
        Me.btnCapture = New System.Windows.Forms.Button()
        Me.btnQuickNote = New System.Windows.Forms.Button()
        Me.lblCaptureCount = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnZone
        '
        Me.btnZone.Image = Global.Champollion.My.Resources.Resources.grp_ScreenZone
        Me.btnZone.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnZone.Location = New System.Drawing.Point(12, 12)
        Me.btnZone.Name = "btnZone"
        Me.btnZone.Size = New System.Drawing.Size(136, 28)
        Me.btnZone.TabIndex = 0
        Me.btnZone.Text = "Définir la zone"
        Me.btnZone.UseVisualStyleBackColor = True
        '
        'btnCapture
        '
        Me.btnCapture.Image = Global.Champollion.My.Resources.Resources.grp_ScreenCapture
        Me.btnCapture.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCapture.Location = New System.Drawing.Point(152, 12)
        Me.btnCapture.Name = "btnCapture"
        Me.btnCapture.Size = New System.Drawing.Size(136, 28)
        Me.btnCapture.TabIndex = 1
        Me.btnCapture.Text = "Capturer la zone"
        Me.btnCapture.UseVisualStyleBackColor = True
        '
        'btnQuickNote
        '
        Me.btnQuickNote.Image = Global.Champollion.My.Resources.Resources.grp_quicknote
        Me.btnQuickNote.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuickNote.Location = New System.Drawing.Point(12, 46)
        Me.btnQuickNote.Name = "btnQuickNote"
        Me.btnQuickNote.Size = New System.Drawing.Size(136, 28)
        Me.btnQuickNote.TabIndex = 2
        Me.btnQuickNote.Text = "Prise de notes"
        Me.btnQuickNote.UseVisualStyleBackColor = True
        '
        'lblCaptureCount
        '
        Me.lblCaptureCount.Location = New System.Drawing.Point(152, 52)
        Me.lblCaptureCount.Name = "lblCaptureCount"
        Me.lblCaptureCount.Size = New System.Drawing.Size(136, 20)
        Me.lblCaptureCount.TabIndex = 3
        Me.lblCaptureCount.Text = "<Aucune image capturée>"
        '
        'frmScreenCapture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 96)
        Me.Controls.Add(Me.lblCaptureCount)
        Me.Controls.Add(Me.btnQuickNote)
        Me.Controls.Add(Me.btnCapture)
        Me.Controls.Add(Me.btnZone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Name = "frmScreenCapture"
        Me.Text = "Captures d'écran"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnZone As System.Windows.Forms.Button
    Friend WithEvents btnCapture As System.Windows.Forms.Button
    Friend WithEvents btnQuickNote As System.Windows.Forms.Button
    Friend WithEvents lblCaptureCount As System.Windows.Forms.Label
End Class
