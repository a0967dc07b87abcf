<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBigSizeImage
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
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.rdLoadAnyway = New System.Windows.Forms.RadioButton()
        Me.rdLoadReduced = New System.Windows.Forms.RadioButton()
        Me.rdLoadPortion = New System.Windows.Forms.RadioButton()
        Me.chkRemember = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(12, 9)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(416, 34)
        Me.lblWarning.TabIndex = 0
        Me.lblWarning.Text = "Attention, vous allez charger une image de grande taille (plus de 25 méga pixels)."
        '
        'rdLoadAnyway
        '
        Me.rdLoadAnyway.Checked = True
        Me.rdLoadAnyway.Location = New System.Drawing.Point(12, 46)
        Me.rdLoadAnyway.Name = "rdLoadAnyway"
        Me.rdLoadAnyway.Size = New System.Drawing.Size(416, 20)
        Me.rdLoadAnyway.TabIndex = 1
        Me.rdLoadAnyway.Text = "Charger l'image quand - même. L'analyse de l'encre peut prendre plusieurs minutes"
        Me.rdLoadAnyway.UseVisualStyleBackColor = True
        '
        'rdLoadReduced
        '
        Me.rdLoadReduced.Location = New System.Drawing.Point(12, 70)
        Me.rdLoadReduced.Name = "rdLoadReduced"
        Me.rdLoadReduced.Size = New System.Drawing.Size(416, 20)
        Me.rdLoadReduced.TabIndex = 2
        Me.rdLoadReduced.Text = "Charger une copie réduite de l'image"
        Me.rdLoadReduced.UseVisualStyleBackColor = True
        '
        'rdLoadPortion
        '
        Me.rdLoadPortion.Location = New System.Drawing.Point(12, 94)
        Me.rdLoadPortion.Name = "rdLoadPortion"
        Me.rdLoadPortion.Size = New System.Drawing.Size(416, 20)
        Me.rdLoadPortion.TabIndex = 3
        Me.rdLoadPortion.Text = "Charger une portion de l'image"
        Me.rdLoadPortion.UseVisualStyleBackColor = True
        '
        'chkRemember
        '
        Me.chkRemember.Location = New System.Drawing.Point(12, 122)
        Me.chkRemember.Name = "chkRemember"
        Me.chkRemember.Size = New System.Drawing.Size(416, 20)
        Me.chkRemember.TabIndex = 4
        Me.chkRemember.Text = "Se souvenir de mon choix et ne plus me le demander"
        Me.chkRemember.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(338, 142)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 26)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frmBigSizeImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 176)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkRemember)
        Me.Controls.Add(Me.rdLoadPortion)
        Me.Controls.Add(Me.rdLoadReduced)
        Me.Controls.Add(Me.rdLoadAnyway)
        Me.Controls.Add(Me.lblWarning)
        Me.AcceptButton = Me.btnOK
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmBigSizeImage"
        Me.Text = "Image de grande taille"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents rdLoadAnyway As System.Windows.Forms.RadioButton
    Friend WithEvents rdLoadReduced As System.Windows.Forms.RadioButton
    Friend WithEvents rdLoadPortion As System.Windows.Forms.RadioButton
    Friend WithEvents chkRemember As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
