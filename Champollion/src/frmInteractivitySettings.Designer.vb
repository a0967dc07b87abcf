<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInteractivitySettings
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
        Me.grpText = New System.Windows.Forms.GroupBox()
        Me.grpMarker = New System.Windows.Forms.GroupBox()
        Me.grpLabel = New System.Windows.Forms.GroupBox()
        Me.chkTextEnlight = New System.Windows.Forms.CheckBox()
        Me.rdTextBackColor = New System.Windows.Forms.RadioButton()
        Me.btnTextColor = New System.Windows.Forms.Button()
        Me.rdTextInvert = New System.Windows.Forms.RadioButton()
        Me.chkMarkerEnlight = New System.Windows.Forms.CheckBox()
        Me.rdMarkerFixedColor = New System.Windows.Forms.RadioButton()
        Me.btnMarkerColor = New System.Windows.Forms.Button()
        Me.rdMarkerInvert = New System.Windows.Forms.RadioButton()
        Me.chkShowFlyingLabel = New System.Windows.Forms.CheckBox()
        Me.chkShowLineNumber = New System.Windows.Forms.CheckBox()
        Me.rdFollowCursor = New System.Windows.Forms.RadioButton()
        Me.rdFollowMarker = New System.Windows.Forms.RadioButton()
        Me.chkLockUp = New System.Windows.Forms.CheckBox()
        Me.chkLockDown = New System.Windows.Forms.CheckBox()
        Me.chkLockLeft = New System.Windows.Forms.CheckBox()
        Me.btnLabelBackColor = New System.Windows.Forms.Button()
        Me.btnLabelLineColor = New System.Windows.Forms.Button()
        Me.chkApplyAsYouGo = New System.Windows.Forms.CheckBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.grpText.SuspendLayout()
        Me.grpMarker.SuspendLayout()
        Me.grpLabel.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpText
        '
        Me.grpText.Controls.Add(Me.chkTextEnlight)
        Me.grpText.Controls.Add(Me.rdTextBackColor)
        Me.grpText.Controls.Add(Me.btnTextColor)
        Me.grpText.Controls.Add(Me.rdTextInvert)
        Me.grpText.Location = New System.Drawing.Point(12, 12)
        Me.grpText.Name = "grpText"
        Me.grpText.Size = New System.Drawing.Size(260, 100)
        Me.grpText.TabIndex = 0
        Me.grpText.TabStop = False
        Me.grpText.Text = "Texte"
        '
        'chkTextEnlight
        '
        Me.chkTextEnlight.AutoSize = True
        Me.chkTextEnlight.Location = New System.Drawing.Point(10, 20)
        Me.chkTextEnlight.Name = "chkTextEnlight"
        Me.chkTextEnlight.Size = New System.Drawing.Size(200, 20)
        Me.chkTextEnlight.TabIndex = 0
        Me.chkTextEnlight.Text = "Surligner le texte"
        Me.chkTextEnlight.UseVisualStyleBackColor = True
        '
        'rdTextBackColor
        '
        Me.rdTextBackColor.AutoSize = True
        Me.rdTextBackColor.Location = New System.Drawing.Point(24, 44)
        Me.rdTextBackColor.Name = "rdTextBackColor"
        Me.rdTextBackColor.Size = New System.Drawing.Size(150, 20)
        Me.rdTextBackColor.TabIndex = 1
        Me.rdTextBackColor.Text = "Couleur de fond"
        Me.rdTextBackColor.UseVisualStyleBackColor = True
        '
        'btnTextColor
        '
        Me.btnTextColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTextColor.Location = New System.Drawing.Point(184, 42)
        Me.btnTextColor.Name = "btnTextColor"
        Me.btnTextColor.Size = New System.Drawing.Size(60, 22)
        Me.btnTextColor.TabIndex = 2
        Me.btnTextColor.UseVisualStyleBackColor = False
        '
        'rdTextInvert
        '
        Me.rdTextInvert.AutoSize = True
        Me.rdTextInvert.Location = New System.Drawing.Point(24, 70)
        Me.rdTextInvert.Name = "rdTextInvert"
        Me.rdTextInvert.Size = New System.Drawing.Size(150, 20)
        Me.rdTextInvert.TabIndex = 3
        Me.rdTextInvert.Text = "Inverser les couleurs"
        Me.rdTextInvert.UseVisualStyleBackColor = True
        '
        'grpMarker
        '
        Me.grpMarker.Controls.Add(Me.chkMarkerEnlight)
        Me.grpMarker.Controls.Add(Me.rdMarkerFixedColor)
        Me.grpMarker.Controls.Add(Me.btnMarkerColor)
        Me.grpMarker.Controls.Add(Me.rdMarkerInvert)
        Me.grpMarker.Location = New System.Drawing.Point(12, 118)
        Me.grpMarker.Name = "grpMarker"
        Me.grpMarker.Size = New System.Drawing.Size(260, 100)
        Me.grpMarker.TabIndex = 1
        Me.grpMarker.TabStop = False
        Me.grpMarker.Text = "Repères"
        '
        'chkMarkerEnlight
        '
        Me.chkMarkerEnlight.AutoSize = True
        Me.chkMarkerEnlight.Location = New System.Drawing.Point(10, 20)
        Me.chkMarkerEnlight.Name = "chkMarkerEnlight"
        Me.chkMarkerEnlight.Size = New System.Drawing.Size(200, 20)
        Me.chkMarkerEnlight.TabIndex = 0
        Me.chkMarkerEnlight.Text = "Surligner le repère"
        Me.chkMarkerEnlight.UseVisualStyleBackColor = True
        '
        'rdMarkerFixedColor
        '
        Me.rdMarkerFixedColor.AutoSize = True
        Me.rdMarkerFixedColor.Location = New System.Drawing.Point(24, 44)
        Me.rdMarkerFixedColor.Name = "rdMarkerFixedColor"
        Me.rdMarkerFixedColor.Size = New System.Drawing.Size(150, 20)
        Me.rdMarkerFixedColor.TabIndex = 1
        Me.rdMarkerFixedColor.Text = "Couleur fixe"
        Me.rdMarkerFixedColor.UseVisualStyleBackColor = True
        '
        'btnMarkerColor
        '
        Me.btnMarkerColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMarkerColor.Location = New System.Drawing.Point(184, 42)
        Me.btnMarkerColor.Name = "btnMarkerColor"
        Me.btnMarkerColor.Size = New System.Drawing.Size(60, 22)
        Me.btnMarkerColor.TabIndex = 2
        Me.btnMarkerColor.UseVisualStyleBackColor = False
        '
        'rdMarkerInvert
        '
        Me.rdMarkerInvert.AutoSize = True
        Me.rdMarkerInvert.Location = New System.Drawing.Point(24, 70)
        Me.rdMarkerInvert.Name = "rdMarkerInvert"
        Me.rdMarkerInvert.Size = New System.Drawing.Size(150, 20)
        Me.rdMarkerInvert.TabIndex = 3
        Me.rdMarkerInvert.Text = "Inverser les couleurs"
        Me.rdMarkerInvert.UseVisualStyleBackColor = True
        '
        'grpLabel
        '
        Me.grpLabel.Controls.Add(Me.chkShowFlyingLabel)
        Me.grpLabel.Controls.Add(Me.chkShowLineNumber)
        Me.grpLabel.Controls.Add(Me.rdFollowCursor)
        Me.grpLabel.Controls.Add(Me.rdFollowMarker)
        Me.grpLabel.Controls.Add(Me.chkLockUp)
        Me.grpLabel.Controls.Add(Me.chkLockDown)
        Me.grpLabel.Controls.Add(Me.chkLockLeft)
        Me.grpLabel.Controls.Add(Me.btnLabelBackColor)
        Me.grpLabel.Controls.Add(Me.btnLabelLineColor)
        Me.grpLabel.Location = New System.Drawing.Point(284, 12)
        Me.grpLabel.Name = "grpLabel"
        Me.grpLabel.Size = New System.Drawing.Size(260, 206)
        Me.grpLabel.TabIndex = 2
        Me.grpLabel.TabStop = False
        Me.grpLabel.Text = "Bulle de texte"
        '
        'chkShowFlyingLabel
        '
        Me.chkShowFlyingLabel.AutoSize = True
        Me.chkShowFlyingLabel.Location = New System.Drawing.Point(10, 20)
        Me.chkShowFlyingLabel.Name = "chkShowFlyingLabel"
        Me.chkShowFlyingLabel.Size = New System.Drawing.Size(240, 20)
        Me.chkShowFlyingLabel.TabIndex = 0
        Me.chkShowFlyingLabel.Text = "Afficher la bulle de texte"
        Me.chkShowFlyingLabel.UseVisualStyleBackColor = True
        '
        'chkShowLineNumber
        '
        Me.chkShowLineNumber.AutoSize = True
        Me.chkShowLineNumber.Location = New System.Drawing.Point(24, 42)
        Me.chkShowLineNumber.Name = "chkShowLineNumber"
        Me.chkShowLineNumber.Size = New System.Drawing.Size(220, 20)
        Me.chkShowLineNumber.TabIndex = 1
        Me.chkShowLineNumber.Text = "Inclure le numéro de ligne"
        Me.chkShowLineNumber.UseVisualStyleBackColor = True
        '
        'rdFollowCursor
        '
        Me.rdFollowCursor.AutoSize = True
        Me.rdFollowCursor.Location = New System.Drawing.Point(24, 66)
        Me.rdFollowCursor.Name = "rdFollowCursor"
        Me.rdFollowCursor.Size = New System.Drawing.Size(220, 20)
        Me.rdFollowCursor.TabIndex = 2
        Me.rdFollowCursor.Text = "Suivre le curseur"
        Me.rdFollowCursor.UseVisualStyleBackColor = True
        '
        'rdFollowMarker
        '
        Me.rdFollowMarker.AutoSize = True
        Me.rdFollowMarker.Location = New System.Drawing.Point(24, 88)
        Me.rdFollowMarker.Name = "rdFollowMarker"
        Me.rdFollowMarker.Size = New System.Drawing.Size(220, 20)
        Me.rdFollowMarker.TabIndex = 3
        Me.rdFollowMarker.Text = "Suivre le repère"
        Me.rdFollowMarker.UseVisualStyleBackColor = True
        '
        'chkLockUp
        '
        Me.chkLockUp.AutoSize = True
        Me.chkLockUp.Location = New System.Drawing.Point(24, 112)
        Me.chkLockUp.Name = "chkLockUp"
        Me.chkLockUp.Size = New System.Drawing.Size(220, 20)
        Me.chkLockUp.TabIndex = 4
        Me.chkLockUp.Text = "Maintenir en haut"
        Me.chkLockUp.UseVisualStyleBackColor = True
        '
        'chkLockDown
        '
        Me.chkLockDown.AutoSize = True
        Me.chkLockDown.Location = New System.Drawing.Point(24, 134)
        Me.chkLockDown.Name = "chkLockDown"
        Me.chkLockDown.Size = New System.Drawing.Size(220, 20)
        Me.chkLockDown.TabIndex = 5
        Me.chkLockDown.Text = "Maintenir en bas"
        Me.chkLockDown.UseVisualStyleBackColor = True
        '
        'chkLockLeft
        '
        Me.chkLockLeft.AutoSize = True
        Me.chkLockLeft.Location = New System.Drawing.Point(24, 156)
        Me.chkLockLeft.Name = "chkLockLeft"
        Me.chkLockLeft.Size = New System.Drawing.Size(220, 20)
        Me.chkLockLeft.TabIndex = 6
        Me.chkLockLeft.Text = "maintenir à gauche"
        Me.chkLockLeft.UseVisualStyleBackColor = True
        '
        'btnLabelBackColor
        '
        Me.btnLabelBackColor.Location = New System.Drawing.Point(10, 178)
        Me.btnLabelBackColor.Name = "btnLabelBackColor"
        Me.btnLabelBackColor.Size = New System.Drawing.Size(116, 22)
        Me.btnLabelBackColor.TabIndex = 7
        Me.btnLabelBackColor.Text = "Couleur de fond"
        Me.btnLabelBackColor.UseVisualStyleBackColor = True
        '
        'btnLabelLineColor
        '
        Me.btnLabelLineColor.Location = New System.Drawing.Point(134, 178)
        Me.btnLabelLineColor.Name = "btnLabelLineColor"
        Me.btnLabelLineColor.Size = New System.Drawing.Size(116, 22)
        Me.btnLabelLineColor.TabIndex = 8
        Me.btnLabelLineColor.Text = "Bordure"
        Me.btnLabelLineColor.UseVisualStyleBackColor = True
        '
        'chkApplyAsYouGo
        '
        Me.chkApplyAsYouGo.AutoSize = True
        Me.chkApplyAsYouGo.Location = New System.Drawing.Point(12, 230)
        Me.chkApplyAsYouGo.Name = "chkApplyAsYouGo"
        Me.chkApplyAsYouGo.Size = New System.Drawing.Size(220, 20)
        Me.chkApplyAsYouGo.TabIndex = 3
        Me.chkApplyAsYouGo.Text = "Appliquer au fur et à mesure"
        Me.chkApplyAsYouGo.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(338, 226)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(100, 28)
        Me.btnApply.TabIndex = 4
        Me.btnApply.Text = "Appliquer"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(444, 226)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 28)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "fermer"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmInteractivitySettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 264)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.chkApplyAsYouGo)
        Me.Controls.Add(Me.grpLabel)
        Me.Controls.Add(Me.grpMarker)
        Me.Controls.Add(Me.grpText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmInteractivitySettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Interactivité du document"
        Me.grpText.ResumeLayout(False)
        Me.grpText.PerformLayout()
        Me.grpMarker.ResumeLayout(False)
        Me.grpMarker.PerformLayout()
        Me.grpLabel.ResumeLayout(False)
        Me.grpLabel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpText As System.Windows.Forms.GroupBox
    Friend WithEvents grpMarker As System.Windows.Forms.GroupBox
    Friend WithEvents grpLabel As System.Windows.Forms.GroupBox
    Friend WithEvents chkTextEnlight As System.Windows.Forms.CheckBox
    Friend WithEvents rdTextBackColor As System.Windows.Forms.RadioButton
    Friend WithEvents btnTextColor As System.Windows.Forms.Button
    Friend WithEvents rdTextInvert As System.Windows.Forms.RadioButton
    Friend WithEvents chkMarkerEnlight As System.Windows.Forms.CheckBox
    Friend WithEvents rdMarkerFixedColor As System.Windows.Forms.RadioButton
    Friend WithEvents btnMarkerColor As System.Windows.Forms.Button
    Friend WithEvents rdMarkerInvert As System.Windows.Forms.RadioButton
    Friend WithEvents chkShowFlyingLabel As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowLineNumber As System.Windows.Forms.CheckBox
    Friend WithEvents rdFollowCursor As System.Windows.Forms.RadioButton
    Friend WithEvents rdFollowMarker As System.Windows.Forms.RadioButton
    Friend WithEvents chkLockUp As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockDown As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockLeft As System.Windows.Forms.CheckBox
    Friend WithEvents btnLabelBackColor As System.Windows.Forms.Button
    Friend WithEvents btnLabelLineColor As System.Windows.Forms.Button
    Friend WithEvents chkApplyAsYouGo As System.Windows.Forms.CheckBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
End Class
