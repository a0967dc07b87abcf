<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOlderVersions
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
        Me.lblOlderVersions = New System.Windows.Forms.Label()
        Me.lstOlderVersions = New System.Windows.Forms.CheckedListBox()
        Me.chkDoNotAskAgain = New System.Windows.Forms.CheckBox()
        Me.btnUninstall = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblOlderVersions
        '
        Me.lblOlderVersions.Location = New System.Drawing.Point(12, 9)
        Me.lblOlderVersions.Name = "lblOlderVersions"
        Me.lblOlderVersions.Size = New System.Drawing.Size(360, 36)
        Me.lblOlderVersions.TabIndex = 0
        Me.lblOlderVersions.Text = "D'anciennes versions de Champollion 2.0 ont été détectées." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Souhaitez-vous les désinstaller ?"
        '
        'lstOlderVersions
        '
        Me.lstOlderVersions.CheckOnClick = True
        Me.lstOlderVersions.FormattingEnabled = True
        Me.lstOlderVersions.Location = New System.Drawing.Point(12, 48)
        Me.lstOlderVersions.Name = "lstOlderVersions"
        Me.lstOlderVersions.Size = New System.Drawing.Size(360, 94)
        Me.lstOlderVersions.TabIndex = 1
        '
        'chkDoNotAskAgain
        '
        Me.chkDoNotAskAgain.AutoSize = True
        Me.chkDoNotAskAgain.Location = New System.Drawing.Point(12, 152)
        Me.chkDoNotAskAgain.Name = "chkDoNotAskAgain"
        Me.chkDoNotAskAgain.Size = New System.Drawing.Size(137, 17)
        Me.chkDoNotAskAgain.TabIndex = 2
        Me.chkDoNotAskAgain.Text = "Ne plus me demander"
        Me.chkDoNotAskAgain.UseVisualStyleBackColor = True
        '
        'btnUninstall
        '
        Me.btnUninstall.Location = New System.Drawing.Point(166, 178)
        Me.btnUninstall.Name = "btnUninstall"
        Me.btnUninstall.Size = New System.Drawing.Size(100, 28)
        Me.btnUninstall.TabIndex = 3
        Me.btnUninstall.Text = "Désinstaller"
        Me.btnUninstall.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(272, 178)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 28)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Fermer"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmOlderVersions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(384, 218)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnUninstall)
        Me.Controls.Add(Me.chkDoNotAskAgain)
        Me.Controls.Add(Me.lstOlderVersions)
        Me.Controls.Add(Me.lblOlderVersions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOlderVersions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Anciennes versions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblOlderVersions As System.Windows.Forms.Label
    Friend WithEvents lstOlderVersions As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkDoNotAskAgain As System.Windows.Forms.CheckBox
    Friend WithEvents btnUninstall As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
