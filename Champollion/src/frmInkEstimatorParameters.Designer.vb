<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInkEstimatorParameters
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
        Me.tabParameters = New System.Windows.Forms.TabControl()
        Me.tabDetection = New System.Windows.Forms.TabPage()
        Me.eslTresholdIn = New Champollion.extSlider()
        Me.lblTresholdScale = New System.Windows.Forms.Label()
        Me.eslTresholdOut = New Champollion.extSlider()
        Me.chkGrainFilter = New System.Windows.Forms.CheckBox()
        Me.eslGrainFilter = New Champollion.extSlider()
        Me.lblGrainScale = New System.Windows.Forms.Label()
        Me.tabImageQuality = New System.Windows.Forms.TabPage()
        Me.rdZonesContrast = New System.Windows.Forms.RadioButton()
        Me.rdGlobalContrast = New System.Windows.Forms.RadioButton()
        Me.eslZonesLuminosity = New Champollion.extSlider()
        Me.lblLuminosityScale = New System.Windows.Forms.Label()
        Me.eslZonesContrast = New Champollion.extSlider()
        Me.lblContrastScale = New System.Windows.Forms.Label()
        Me.nudHZones = New System.Windows.Forms.NumericUpDown()
        Me.nudVZones = New System.Windows.Forms.NumericUpDown()
        Me.lblZones = New System.Windows.Forms.Label()
        Me.pctThumbnail = New System.Windows.Forms.PictureBox()
        Me.tabTrace = New System.Windows.Forms.TabPage()
        Me.eslMaxInkLength = New Champollion.extSlider()
        Me.chkTopHatFilter = New System.Windows.Forms.CheckBox()
        Me.eslExcludeZone = New Champollion.extSlider()
        Me.eslOrientation = New Champollion.extSlider()
        Me.chkRoundMask = New System.Windows.Forms.CheckBox()
        Me.eslMaskWidth = New Champollion.extSlider()
        Me.eslMaskHeight = New Champollion.extSlider()
        Me.pctMask = New System.Windows.Forms.PictureBox()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnInkRedo = New System.Windows.Forms.Button()
        Me.tabParameters.SuspendLayout()
        Me.tabDetection.SuspendLayout()
        Me.tabImageQuality.SuspendLayout()
        CType(Me.nudHZones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVZones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctThumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTrace.SuspendLayout()
        CType(Me.pctMask, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabParameters
        '
        Me.tabParameters.Controls.Add(Me.tabDetection)
        Me.tabParameters.Controls.Add(Me.tabImageQuality)
        Me.tabParameters.Controls.Add(Me.tabTrace)
        Me.tabParameters.Location = New System.Drawing.Point(4, 4)
        Me.tabParameters.Name = "tabParameters"
        Me.tabParameters.SelectedIndex = 0
        Me.tabParameters.Size = New System.Drawing.Size(476, 306)
        Me.tabParameters.TabIndex = 0
        '
        'tabDetection
        '
        Me.tabDetection.Controls.Add(Me.eslTresholdIn)
        Me.tabDetection.Controls.Add(Me.lblTresholdScale)
        Me.tabDetection.Controls.Add(Me.eslTresholdOut)
        Me.tabDetection.Controls.Add(Me.chkGrainFilter)
        Me.tabDetection.Controls.Add(Me.eslGrainFilter)
        Me.tabDetection.Controls.Add(Me.lblGrainScale)
        Me.tabDetection.Location = New System.Drawing.Point(4, 22)
        Me.tabDetection.Name = "tabDetection"
        Me.tabDetection.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetection.Size = New System.Drawing.Size(468, 280)
        Me.tabDetection.TabIndex = 0
        Me.tabDetection.Text = "Détection"
        Me.tabDetection.UseVisualStyleBackColor = True
        '
        'eslTresholdIn
        '
        Me.eslTresholdIn.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslTresholdIn.Location = New System.Drawing.Point(12, 12)
        Me.eslTresholdIn.maximum = 100
        Me.eslTresholdIn.minimum = 0
        Me.eslTresholdIn.Name = "eslTresholdIn"
        Me.eslTresholdIn.pText = "Seuil de détection"
        Me.eslTresholdIn.Size = New System.Drawing.Size(440, 48)
        Me.eslTresholdIn.TabIndex = 0
        Me.eslTresholdIn.tickFrequency = 10
        '
        'lblTresholdScale
        '
        Me.lblTresholdScale.AutoSize = True
        Me.lblTresholdScale.Location = New System.Drawing.Point(12, 62)
        Me.lblTresholdScale.Name = "lblTresholdScale"
        Me.lblTresholdScale.Size = New System.Drawing.Size(300, 13)
        Me.lblTresholdScale.TabIndex = 1
        Me.lblTresholdScale.Text = "  peu sensible           sensible                   très sensible"
        '
        'eslTresholdOut
        '
        Me.eslTresholdOut.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslTresholdOut.Location = New System.Drawing.Point(12, 90)
        Me.eslTresholdOut.maximum = 100
        Me.eslTresholdOut.minimum = 0
        Me.eslTresholdOut.Name = "eslTresholdOut"
        Me.eslTresholdOut.pText = "Condition de fin de détection"
        Me.eslTresholdOut.Size = New System.Drawing.Size(440, 48)
        Me.eslTresholdOut.TabIndex = 2
        Me.eslTresholdOut.tickFrequency = 10
        '
        'chkGrainFilter
        '
        Me.chkGrainFilter.AutoSize = True
        Me.chkGrainFilter.Location = New System.Drawing.Point(12, 156)
        Me.chkGrainFilter.Name = "chkGrainFilter"
        Me.chkGrainFilter.Size = New System.Drawing.Size(200, 17)
        Me.chkGrainFilter.TabIndex = 3
        Me.chkGrainFilter.Text = "Filtrer la granularité de l'image"
        Me.chkGrainFilter.UseVisualStyleBackColor = True
        '
        'eslGrainFilter
        '
        Me.eslGrainFilter.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslGrainFilter.Location = New System.Drawing.Point(12, 178)
        Me.eslGrainFilter.maximum = 10
        Me.eslGrainFilter.minimum = 1
        Me.eslGrainFilter.Name = "eslGrainFilter"
        Me.eslGrainFilter.Size = New System.Drawing.Size(440, 48)
        Me.eslGrainFilter.TabIndex = 4
        Me.eslGrainFilter.tickFrequency = 1
        '
        'lblGrainScale
        '
        Me.lblGrainScale.AutoSize = True
        Me.lblGrainScale.Location = New System.Drawing.Point(12, 228)
        Me.lblGrainScale.Name = "lblGrainScale"
        Me.lblGrainScale.Size = New System.Drawing.Size(300, 13)
        Me.lblGrainScale.TabIndex = 5
        Me.lblGrainScale.Text = "  grain léger                                             grain marqué"
        '
        'tabImageQuality
        '
        Me.tabImageQuality.Controls.Add(Me.rdZonesContrast)
        Me.tabImageQuality.Controls.Add(Me.rdGlobalContrast)
        Me.tabImageQuality.Controls.Add(Me.eslZonesLuminosity)
        Me.tabImageQuality.Controls.Add(Me.lblLuminosityScale)
        Me.tabImageQuality.Controls.Add(Me.eslZonesContrast)
        Me.tabImageQuality.Controls.Add(Me.lblContrastScale)
        Me.tabImageQuality.Controls.Add(Me.lblZones)
        Me.tabImageQuality.Controls.Add(Me.nudHZones)
        Me.tabImageQuality.Controls.Add(Me.nudVZones)
        Me.tabImageQuality.Controls.Add(Me.pctThumbnail)
        Me.tabImageQuality.Location = New System.Drawing.Point(4, 22)
        Me.tabImageQuality.Name = "tabImageQuality"
        Me.tabImageQuality.Padding = New System.Windows.Forms.Padding(3)
        Me.tabImageQuality.Size = New System.Drawing.Size(468, 280)
        Me.tabImageQuality.TabIndex = 1
        Me.tabImageQuality.Text = "Qualité d'image"
        Me.tabImageQuality.UseVisualStyleBackColor = True
        '
        'rdZonesContrast
        '
        Me.rdZonesContrast.AutoSize = True
        Me.rdZonesContrast.Location = New System.Drawing.Point(12, 12)
        Me.rdZonesContrast.Name = "rdZonesContrast"
        Me.rdZonesContrast.Size = New System.Drawing.Size(140, 17)
        Me.rdZonesContrast.TabIndex = 0
        Me.rdZonesContrast.Text = "Contraste par zones"
        Me.rdZonesContrast.UseVisualStyleBackColor = True
        '
        'rdGlobalContrast
        '
        Me.rdGlobalContrast.AutoSize = True
        Me.rdGlobalContrast.Location = New System.Drawing.Point(12, 34)
        Me.rdGlobalContrast.Name = "rdGlobalContrast"
        Me.rdGlobalContrast.Size = New System.Drawing.Size(140, 17)
        Me.rdGlobalContrast.TabIndex = 1
        Me.rdGlobalContrast.Text = "Contraste global"
        Me.rdGlobalContrast.UseVisualStyleBackColor = True
        '
        'eslZonesLuminosity
        '
        Me.eslZonesLuminosity.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslZonesLuminosity.Location = New System.Drawing.Point(12, 60)
        Me.eslZonesLuminosity.maximum = 100
        Me.eslZonesLuminosity.minimum = 0
        Me.eslZonesLuminosity.Name = "eslZonesLuminosity"
        Me.eslZonesLuminosity.Size = New System.Drawing.Size(290, 48)
        Me.eslZonesLuminosity.TabIndex = 2
        Me.eslZonesLuminosity.tickFrequency = 10
        '
        'lblLuminosityScale
        '
        Me.lblLuminosityScale.AutoSize = True
        Me.lblLuminosityScale.Location = New System.Drawing.Point(12, 110)
        Me.lblLuminosityScale.Name = "lblLuminosityScale"
        Me.lblLuminosityScale.Size = New System.Drawing.Size(280, 13)
        Me.lblLuminosityScale.TabIndex = 3
        Me.lblLuminosityScale.Text = "   luminosité uniforme               luminosité très variable"
        '
        'eslZonesContrast
        '
        Me.eslZonesContrast.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslZonesContrast.Location = New System.Drawing.Point(12, 134)
        Me.eslZonesContrast.maximum = 10
        Me.eslZonesContrast.minimum = 0
        Me.eslZonesContrast.Name = "eslZonesContrast"
        Me.eslZonesContrast.Size = New System.Drawing.Size(290, 48)
        Me.eslZonesContrast.TabIndex = 4
        Me.eslZonesContrast.tickFrequency = 1
        '
        'lblContrastScale
        '
        Me.lblContrastScale.AutoSize = True
        Me.lblContrastScale.Location = New System.Drawing.Point(12, 184)
        Me.lblContrastScale.Name = "lblContrastScale"
        Me.lblContrastScale.Size = New System.Drawing.Size(280, 13)
        Me.lblContrastScale.TabIndex = 5
        Me.lblContrastScale.Text = "   contraste uniforme               contraste très variable"
        '
        'lblZones
        '
        Me.lblZones.AutoSize = True
        Me.lblZones.Location = New System.Drawing.Point(12, 222)
        Me.lblZones.Name = "lblZones"
        Me.lblZones.Size = New System.Drawing.Size(60, 13)
        Me.lblZones.TabIndex = 6
        Me.lblZones.Text = "Zones :"
        '
        'nudHZones
        '
        Me.nudHZones.Location = New System.Drawing.Point(90, 218)
        Me.nudHZones.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.nudHZones.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudHZones.Name = "nudHZones"
        Me.nudHZones.Size = New System.Drawing.Size(50, 20)
        Me.nudHZones.TabIndex = 7
        Me.nudHZones.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'nudVZones
        '
        Me.nudVZones.Location = New System.Drawing.Point(150, 218)
        Me.nudVZones.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.nudVZones.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudVZones.Name = "nudVZones"
        Me.nudVZones.Size = New System.Drawing.Size(50, 20)
        Me.nudVZones.TabIndex = 8
        Me.nudVZones.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'pctThumbnail
        '
        Me.pctThumbnail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctThumbnail.Location = New System.Drawing.Point(310, 12)
        Me.pctThumbnail.Name = "pctThumbnail"
        Me.pctThumbnail.Size = New System.Drawing.Size(150, 200)
        Me.pctThumbnail.TabIndex = 9
        Me.pctThumbnail.TabStop = False
        '
        'tabTrace
        '
        Me.tabTrace.Controls.Add(Me.eslMaxInkLength)
        Me.tabTrace.Controls.Add(Me.chkTopHatFilter)
        Me.tabTrace.Controls.Add(Me.eslExcludeZone)
        Me.tabTrace.Controls.Add(Me.eslOrientation)
        Me.tabTrace.Controls.Add(Me.chkRoundMask)
        Me.tabTrace.Controls.Add(Me.eslMaskWidth)
        Me.tabTrace.Controls.Add(Me.eslMaskHeight)
        Me.tabTrace.Controls.Add(Me.pctMask)
        Me.tabTrace.Location = New System.Drawing.Point(4, 22)
        Me.tabTrace.Name = "tabTrace"
        Me.tabTrace.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTrace.Size = New System.Drawing.Size(468, 280)
        Me.tabTrace.TabIndex = 2
        Me.tabTrace.Text = "Tracé"
        Me.tabTrace.UseVisualStyleBackColor = True
        '
        'eslMaxInkLength
        '
        Me.eslMaxInkLength.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslMaxInkLength.Location = New System.Drawing.Point(12, 8)
        Me.eslMaxInkLength.maximum = 5000
        Me.eslMaxInkLength.minimum = 10
        Me.eslMaxInkLength.Name = "eslMaxInkLength"
        Me.eslMaxInkLength.pText = "Largeur maximale d'un trait"
        Me.eslMaxInkLength.Size = New System.Drawing.Size(290, 48)
        Me.eslMaxInkLength.smallChange = 10
        Me.eslMaxInkLength.TabIndex = 0
        Me.eslMaxInkLength.tickFrequency = 500
        '
        'chkTopHatFilter
        '
        Me.chkTopHatFilter.AutoSize = True
        Me.chkTopHatFilter.Location = New System.Drawing.Point(12, 62)
        Me.chkTopHatFilter.Name = "chkTopHatFilter"
        Me.chkTopHatFilter.Size = New System.Drawing.Size(200, 17)
        Me.chkTopHatFilter.TabIndex = 1
        Me.chkTopHatFilter.Text = "Eliminer les taches isolées"
        Me.chkTopHatFilter.UseVisualStyleBackColor = True
        '
        'eslExcludeZone
        '
        Me.eslExcludeZone.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslExcludeZone.Location = New System.Drawing.Point(12, 84)
        Me.eslExcludeZone.maximum = 50
        Me.eslExcludeZone.minimum = 0
        Me.eslExcludeZone.Name = "eslExcludeZone"
        Me.eslExcludeZone.pText = "Zone d'exclusion"
        Me.eslExcludeZone.Size = New System.Drawing.Size(290, 48)
        Me.eslExcludeZone.TabIndex = 2
        Me.eslExcludeZone.tickFrequency = 5
        '
        'eslOrientation
        '
        Me.eslOrientation.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslOrientation.Location = New System.Drawing.Point(12, 134)
        Me.eslOrientation.maximum = 180
        Me.eslOrientation.minimum = 0
        Me.eslOrientation.Name = "eslOrientation"
        Me.eslOrientation.pText = "orientation"
        Me.eslOrientation.Size = New System.Drawing.Size(290, 48)
        Me.eslOrientation.TabIndex = 3
        Me.eslOrientation.tickFrequency = 15
        '
        'chkRoundMask
        '
        Me.chkRoundMask.AutoSize = True
        Me.chkRoundMask.Location = New System.Drawing.Point(310, 12)
        Me.chkRoundMask.Name = "chkRoundMask"
        Me.chkRoundMask.Size = New System.Drawing.Size(100, 17)
        Me.chkRoundMask.TabIndex = 4
        Me.chkRoundMask.Text = "Masque rond"
        Me.chkRoundMask.UseVisualStyleBackColor = True
        '
        'eslMaskWidth
        '
        Me.eslMaskWidth.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslMaskWidth.Location = New System.Drawing.Point(12, 184)
        Me.eslMaskWidth.maximum = 100
        Me.eslMaskWidth.minimum = 1
        Me.eslMaskWidth.Name = "eslMaskWidth"
        Me.eslMaskWidth.pText = "L"
        Me.eslMaskWidth.Size = New System.Drawing.Size(290, 48)
        Me.eslMaskWidth.TabIndex = 5
        Me.eslMaskWidth.tickFrequency = 10
        '
        'eslMaskHeight
        '
        Me.eslMaskHeight.displayMode = Champollion.formatMode.valueAtLeft
        Me.eslMaskHeight.Location = New System.Drawing.Point(12, 230)
        Me.eslMaskHeight.maximum = 100
        Me.eslMaskHeight.minimum = 1
        Me.eslMaskHeight.Name = "eslMaskHeight"
        Me.eslMaskHeight.pText = "H"
        Me.eslMaskHeight.Size = New System.Drawing.Size(290, 48)
        Me.eslMaskHeight.TabIndex = 6
        Me.eslMaskHeight.tickFrequency = 10
        '
        'pctMask
        '
        Me.pctMask.BackColor = System.Drawing.Color.White
        Me.pctMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctMask.Location = New System.Drawing.Point(310, 40)
        Me.pctMask.Name = "pctMask"
        Me.pctMask.Size = New System.Drawing.Size(150, 150)
        Me.pctMask.TabIndex = 7
        Me.pctMask.TabStop = False
        '
        'btnDefault
        '
        Me.btnDefault.Image = My.Resources.Resources.grp_inkReset
        Me.btnDefault.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDefault.Location = New System.Drawing.Point(8, 316)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(140, 32)
        Me.btnDefault.TabIndex = 1
        Me.btnDefault.Text = "Valeurs par défaut"
        Me.btnDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.Image = My.Resources.Resources.grp_image_preview
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPreview.Location = New System.Drawing.Point(156, 316)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(120, 32)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.Text = "Prévisualiser"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnInkRedo
        '
        Me.btnInkRedo.Image = My.Resources.Resources.grp_inkRedo
        Me.btnInkRedo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInkRedo.Location = New System.Drawing.Point(284, 316)
        Me.btnInkRedo.Name = "btnInkRedo"
        Me.btnInkRedo.Size = New System.Drawing.Size(196, 32)
        Me.btnInkRedo.TabIndex = 3
        Me.btnInkRedo.Text = "Refaire la localisation de l'encre"
        Me.btnInkRedo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInkRedo.UseVisualStyleBackColor = True
        '
        'frmInkEstimatorParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 356)
        Me.Controls.Add(Me.tabParameters)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnInkRedo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInkEstimatorParameters"
        Me.ShowInTaskbar = False
        Me.Text = "Localisation de l'encre - Paramètres avancés"
        Me.tabParameters.ResumeLayout(False)
        Me.tabDetection.ResumeLayout(False)
        Me.tabDetection.PerformLayout()
        Me.tabImageQuality.ResumeLayout(False)
        Me.tabImageQuality.PerformLayout()
        CType(Me.nudHZones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVZones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctThumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTrace.ResumeLayout(False)
        Me.tabTrace.PerformLayout()
        CType(Me.pctMask, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabParameters As System.Windows.Forms.TabControl
    Friend WithEvents tabDetection As System.Windows.Forms.TabPage
    Friend WithEvents eslTresholdIn As Champollion.extSlider
    Friend WithEvents lblTresholdScale As System.Windows.Forms.Label
    Friend WithEvents eslTresholdOut As Champollion.extSlider
    Friend WithEvents chkGrainFilter As System.Windows.Forms.CheckBox
    Friend WithEvents eslGrainFilter As Champollion.extSlider
    Friend WithEvents lblGrainScale As System.Windows.Forms.Label
    Friend WithEvents tabImageQuality As System.Windows.Forms.TabPage
    Friend WithEvents rdZonesContrast As System.Windows.Forms.RadioButton
    Friend WithEvents rdGlobalContrast As System.Windows.Forms.RadioButton
    Friend WithEvents eslZonesLuminosity As Champollion.extSlider
    Friend WithEvents lblLuminosityScale As System.Windows.Forms.Label
    Friend WithEvents eslZonesContrast As Champollion.extSlider
    Friend WithEvents lblContrastScale As System.Windows.Forms.Label
    Friend WithEvents nudHZones As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudVZones As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblZones As System.Windows.Forms.Label
    Friend WithEvents pctThumbnail As System.Windows.Forms.PictureBox
    Friend WithEvents tabTrace As System.Windows.Forms.TabPage
    Friend WithEvents eslMaxInkLength As Champollion.extSlider
    Friend WithEvents chkTopHatFilter As System.Windows.Forms.CheckBox
    Friend WithEvents eslExcludeZone As Champollion.extSlider
    Friend WithEvents eslOrientation As Champollion.extSlider
    Friend WithEvents chkRoundMask As System.Windows.Forms.CheckBox
    Friend WithEvents eslMaskWidth As Champollion.extSlider
    Friend WithEvents eslMaskHeight As Champollion.extSlider
    Friend WithEvents pctMask As System.Windows.Forms.PictureBox
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnInkRedo As System.Windows.Forms.Button
End Class
