Imports System.Math
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports ChpExt.Extensions
Imports System.Management

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Window Designer"

    Private Sub InitializeComponentPart5()
        Me.tabPageLight.Controls.Add(Me.extSlLuminosity)
        Me.tabPageLight.Location = New System.Drawing.Point(4, 22)
        Me.tabPageLight.Name = "tabPageLight"
        Me.tabPageLight.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageLight.Size = New System.Drawing.Size(263, 521)
        Me.tabPageLight.TabIndex = 1
        Me.tabPageLight.Text = "Lumière et couleurs"
        Me.btnHelp22.BackColor = System.Drawing.Color.White
        Me.btnHelp22.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp22.Location = New System.Drawing.Point(126, 101)
        Me.btnHelp22.Name = "btnHelp22"
        Me.btnHelp22.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp22.TabIndex = 29
        Me.btnHelp22.UseVisualStyleBackColor = False
        Me.btnHelp22.Visible = False
        Me.pnRdSelectMode.Controls.Add(Me.rdShadeEnlightByGrey)
        Me.pnRdSelectMode.Controls.Add(Me.rdShadeEnlightByColor)
        Me.pnRdSelectMode.Location = New System.Drawing.Point(6, 302)
        Me.pnRdSelectMode.Name = "pnRdSelectMode"
        Me.pnRdSelectMode.Size = New System.Drawing.Size(169, 44)
        Me.pnRdSelectMode.TabIndex = 25
        Me.rdShadeEnlightByGrey.AutoSize = True
        Me.rdShadeEnlightByGrey.Checked = True
        Me.rdShadeEnlightByGrey.Location = New System.Drawing.Point(3, 3)
        Me.rdShadeEnlightByGrey.Name = "rdShadeEnlightByGrey"
        Me.rdShadeEnlightByGrey.Size = New System.Drawing.Size(161, 17)
        Me.rdShadeEnlightByGrey.TabIndex = 14
        Me.rdShadeEnlightByGrey.TabStop = True
        Me.rdShadeEnlightByGrey.Text = "Par rapport au niveau de gris"
        Me.rdShadeEnlightByGrey.UseVisualStyleBackColor = True
        Me.rdShadeEnlightByGrey.Visible = False
        Me.rdShadeEnlightByColor.AutoSize = True
        Me.rdShadeEnlightByColor.Location = New System.Drawing.Point(3, 24)
        Me.rdShadeEnlightByColor.Name = "rdShadeEnlightByColor"
        Me.rdShadeEnlightByColor.Size = New System.Drawing.Size(135, 17)
        Me.rdShadeEnlightByColor.TabIndex = 15
        Me.rdShadeEnlightByColor.Text = "Par rapport à la couleur"
        Me.rdShadeEnlightByColor.UseVisualStyleBackColor = True
        Me.rdShadeEnlightByColor.Visible = False
        Me.rdTransitionStrict.AutoSize = True
        Me.rdTransitionStrict.Location = New System.Drawing.Point(181, 325)
        Me.rdTransitionStrict.Name = "rdTransitionStrict"
        Me.rdTransitionStrict.Size = New System.Drawing.Size(49, 17)
        Me.rdTransitionStrict.TabIndex = 24
        Me.rdTransitionStrict.Text = "Strict"
        Me.rdTransitionStrict.UseVisualStyleBackColor = True
        Me.rdTransitionStrict.Visible = False
        Me.rdTransitionSmooth.AutoSize = True
        Me.rdTransitionSmooth.Checked = True
        Me.rdTransitionSmooth.Location = New System.Drawing.Point(181, 307)
        Me.rdTransitionSmooth.Name = "rdTransitionSmooth"
        Me.rdTransitionSmooth.Size = New System.Drawing.Size(71, 17)
        Me.rdTransitionSmooth.TabIndex = 23
        Me.rdTransitionSmooth.TabStop = True
        Me.rdTransitionSmooth.Text = "Progressif"
        Me.rdTransitionSmooth.UseVisualStyleBackColor = True
        Me.rdTransitionSmooth.Visible = False
        Me.btnShadeEnlightColorPeek.Location = New System.Drawing.Point(177, 393)
        Me.btnShadeEnlightColorPeek.Name = "btnShadeEnlightColorPeek"
        Me.btnShadeEnlightColorPeek.Size = New System.Drawing.Size(75, 23)
        Me.btnShadeEnlightColorPeek.TabIndex = 21
        Me.btnShadeEnlightColorPeek.Text = "Prélever"
        Me.btnShadeEnlightColorPeek.UseVisualStyleBackColor = True
        Me.btnShadeEnlightColorPeek.Visible = False
        Me.lblShadeEnlightEnlightColor.AutoSize = True
        Me.lblShadeEnlightEnlightColor.Location = New System.Drawing.Point(21, 430)
        Me.lblShadeEnlightEnlightColor.Name = "lblShadeEnlightEnlightColor"
        Me.lblShadeEnlightEnlightColor.Size = New System.Drawing.Size(109, 13)
        Me.lblShadeEnlightEnlightColor.TabIndex = 19
        Me.lblShadeEnlightEnlightColor.Text = "Couleur de surlignage"
        Me.lblShadeEnlightEnlightColor.Visible = False
        Me.lblShadeEnlightSelectedColor.AutoSize = True
        Me.lblShadeEnlightSelectedColor.Location = New System.Drawing.Point(21, 398)
        Me.lblShadeEnlightSelectedColor.Name = "lblShadeEnlightSelectedColor"
        Me.lblShadeEnlightSelectedColor.Size = New System.Drawing.Size(96, 13)
        Me.lblShadeEnlightSelectedColor.TabIndex = 18
        Me.lblShadeEnlightSelectedColor.Text = "Nuance à surligner"
        Me.lblShadeEnlightSelectedColor.Visible = False
        Me.lblShadeEnlightEnlightColorShow.BackColor = System.Drawing.Color.Blue
        Me.lblShadeEnlightEnlightColorShow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShadeEnlightEnlightColorShow.Location = New System.Drawing.Point(132, 426)
        Me.lblShadeEnlightEnlightColorShow.Name = "lblShadeEnlightEnlightColorShow"
        Me.lblShadeEnlightEnlightColorShow.Size = New System.Drawing.Size(39, 23)
        Me.lblShadeEnlightEnlightColorShow.TabIndex = 17
        Me.lblShadeEnlightEnlightColorShow.Tag = "NoAccess"
        Me.lblShadeEnlightEnlightColorShow.Visible = False
        Me.lblShadeEnlightSelectedColorShow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblShadeEnlightSelectedColorShow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShadeEnlightSelectedColorShow.Location = New System.Drawing.Point(132, 393)
        Me.lblShadeEnlightSelectedColorShow.Name = "lblShadeEnlightSelectedColorShow"
        Me.lblShadeEnlightSelectedColorShow.Size = New System.Drawing.Size(39, 23)
        Me.lblShadeEnlightSelectedColorShow.TabIndex = 16
        Me.lblShadeEnlightSelectedColorShow.Tag = "NoAccess"
        Me.lblShadeEnlightSelectedColorShow.Visible = False
        Me.chkShadeEnlight.AutoSize = True
        Me.chkShadeEnlight.Location = New System.Drawing.Point(6, 284)
        Me.chkShadeEnlight.Name = "chkShadeEnlight"
        Me.chkShadeEnlight.Size = New System.Drawing.Size(127, 17)
        Me.chkShadeEnlight.TabIndex = 13
        Me.chkShadeEnlight.Text = "Surligner une nuance"
        Me.chkShadeEnlight.UseVisualStyleBackColor = True
        Me.chkChromaScaleSymetrize.AutoSize = True
        Me.chkChromaScaleSymetrize.Location = New System.Drawing.Point(6, 147)
        Me.chkChromaScaleSymetrize.Name = "chkChromaScaleSymetrize"
        Me.chkChromaScaleSymetrize.Size = New System.Drawing.Size(74, 17)
        Me.chkChromaScaleSymetrize.TabIndex = 12
        Me.chkChromaScaleSymetrize.Text = "Symétriser"
        Me.chkChromaScaleSymetrize.UseVisualStyleBackColor = True
        Me.chkChromaScaleSymetrize.Visible = False
        Me.chkInvert.AutoSize = True
        Me.chkInvert.Location = New System.Drawing.Point(5, 101)
        Me.chkInvert.Name = "chkInvert"
        Me.chkInvert.Size = New System.Drawing.Size(123, 17)
        Me.chkInvert.TabIndex = 8
        Me.chkInvert.Text = "Inverser les couleurs"
        Me.chkInvert.UseVisualStyleBackColor = True
        Me.cmbShadesValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShadesValue.FormattingEnabled = True
        Me.cmbShadesValue.Items.AddRange(New Object() {"Niveaux de gris", "Echelle de chaleur", "Echelle chromatique", "Echelle chromatique étendue", "Echelle RVB", "Echelle RVB étendue"})
        Me.cmbShadesValue.Location = New System.Drawing.Point(3, 257)
        Me.cmbShadesValue.Name = "cmbShadesValue"
        Me.cmbShadesValue.Size = New System.Drawing.Size(251, 21)
        Me.cmbShadesValue.TabIndex = 6
        Me.cmbShadesValue.Visible = False
        Me.chkGradesValues.AutoSize = True
        Me.chkGradesValues.Location = New System.Drawing.Point(6, 124)
        Me.chkGradesValues.Name = "chkGradesValues"
        Me.chkGradesValues.Size = New System.Drawing.Size(108, 17)
        Me.chkGradesValues.TabIndex = 5
        Me.chkGradesValues.Text = "Fausses couleurs"
        Me.chkGradesValues.UseVisualStyleBackColor = True
        Me.btnAutoExposure.BackColor = System.Drawing.Color.White
        Me.btnAutoExposure.BackgroundImage = My.Resources.Resources.grp_lightbulb_on
        Me.btnAutoExposure.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAutoExposure.Location = New System.Drawing.Point(194, 101)
        Me.btnAutoExposure.Name = "btnAutoExposure"
        Me.btnAutoExposure.Size = New System.Drawing.Size(62, 63)
        Me.btnAutoExposure.TabIndex = 11
        Me.btnAutoExposure.UseVisualStyleBackColor = False
        Me.pctPeriodicScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctPeriodicScale.Location = New System.Drawing.Point(1, 218)
        Me.pctPeriodicScale.Name = "pctPeriodicScale"
        Me.pctPeriodicScale.Size = New System.Drawing.Size(256, 33)
        Me.pctPeriodicScale.TabIndex = 10
        Me.pctPeriodicScale.TabStop = False
        Me.pctPeriodicScale.Visible = False
        Me.extSlShadeEnlightLuminosity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlShadeEnlightLuminosity.decimalPoint = 0
        Me.extSlShadeEnlightLuminosity.displayMode = 1
        Me.extSlShadeEnlightLuminosity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlShadeEnlightLuminosity.Location = New System.Drawing.Point(6, 348)
        Me.extSlShadeEnlightLuminosity.maximum = 255
        Me.extSlShadeEnlightLuminosity.minimum = 0
        Me.extSlShadeEnlightLuminosity.Name = "extSlShadeEnlightLuminosity"
        Me.extSlShadeEnlightLuminosity.pText = "Luminosité"
        Me.extSlShadeEnlightLuminosity.ResetByClick = True
        Me.extSlShadeEnlightLuminosity.ResetValue = New Decimal(New Integer() {127, 0, 0, 0})
        Me.extSlShadeEnlightLuminosity.Size = New System.Drawing.Size(251, 42)
        Me.extSlShadeEnlightLuminosity.smallChange = 1
        Me.extSlShadeEnlightLuminosity.TabIndex = 22
        Me.extSlShadeEnlightLuminosity.tickFrequency = 10
        Me.extSlShadeEnlightLuminosity.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlShadeEnlightLuminosity.value = New Decimal(New Integer() {224, 0, 0, 0})
        Me.extSlShadeEnlightLuminosity.Visible = False
        Me.extSlShadeSelectivity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlShadeSelectivity.decimalPoint = 0
        Me.extSlShadeSelectivity.displayMode = 1
        Me.extSlShadeSelectivity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlShadeSelectivity.Location = New System.Drawing.Point(6, 459)
        Me.extSlShadeSelectivity.maximum = 100
        Me.extSlShadeSelectivity.minimum = 0
        Me.extSlShadeSelectivity.Name = "extSlShadeSelectivity"
        Me.extSlShadeSelectivity.pText = "Sélectivité"
        Me.extSlShadeSelectivity.ResetByClick = True
        Me.extSlShadeSelectivity.ResetValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.extSlShadeSelectivity.Size = New System.Drawing.Size(251, 42)
        Me.extSlShadeSelectivity.smallChange = 1
        Me.extSlShadeSelectivity.TabIndex = 20
        Me.extSlShadeSelectivity.tickFrequency = 10
        Me.extSlShadeSelectivity.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlShadeSelectivity.value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.extSlShadeSelectivity.Visible = False
        Me.extSlScalePeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlScalePeriod.decimalPoint = 0
        Me.extSlScalePeriod.displayMode = 1
        Me.extSlScalePeriod.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlScalePeriod.Location = New System.Drawing.Point(2, 170)
        Me.extSlScalePeriod.maximum = 5
        Me.extSlScalePeriod.minimum = 1
        Me.extSlScalePeriod.Name = "extSlScalePeriod"
        Me.extSlScalePeriod.pText = "Périodicité"
        Me.extSlScalePeriod.ResetByClick = True
        Me.extSlScalePeriod.ResetValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlScalePeriod.Size = New System.Drawing.Size(256, 42)
        Me.extSlScalePeriod.smallChange = 1
        Me.extSlScalePeriod.TabIndex = 9
        Me.extSlScalePeriod.tickFrequency = 1
        Me.extSlScalePeriod.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlScalePeriod.value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlScalePeriod.Visible = False
        Me.extSlSaturation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlSaturation.decimalPoint = 0
        Me.extSlSaturation.displayMode = 1
        Me.extSlSaturation.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlSaturation.Location = New System.Drawing.Point(6, 53)
        Me.extSlSaturation.maximum = 50
        Me.extSlSaturation.minimum = -50
        Me.extSlSaturation.Name = "extSlSaturation"
        Me.extSlSaturation.pText = "Saturation"
        Me.extSlSaturation.ResetByClick = True
        Me.extSlSaturation.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlSaturation.Size = New System.Drawing.Size(251, 42)
        Me.extSlSaturation.smallChange = 1
        Me.extSlSaturation.TabIndex = 4
        Me.extSlSaturation.tickFrequency = 10
        Me.extSlSaturation.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlSaturation.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlLuminosity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlLuminosity.decimalPoint = 0
        Me.extSlLuminosity.displayMode = 1
        Me.extSlLuminosity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlLuminosity.Location = New System.Drawing.Point(6, 6)
        Me.extSlLuminosity.maximum = 50
        Me.extSlLuminosity.minimum = -50
        Me.extSlLuminosity.Name = "extSlLuminosity"
        Me.extSlLuminosity.pText = "Luminosité"
        Me.extSlLuminosity.ResetByClick = True
        Me.extSlLuminosity.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlLuminosity.Size = New System.Drawing.Size(251, 42)
        Me.extSlLuminosity.smallChange = 1
        Me.extSlLuminosity.TabIndex = 3
        Me.extSlLuminosity.tickFrequency = 10
        Me.extSlLuminosity.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlLuminosity.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.tabMeasure.BackColor = System.Drawing.SystemColors.Control
        Me.tabMeasure.Controls.Add(Me.btnHelp23)
        Me.tabMeasure.Controls.Add(Me.lblPixelColor)
        Me.tabMeasure.Controls.Add(Me.lblPixelLocation)
        Me.tabMeasure.Controls.Add(Me.txtColor)
        Me.tabMeasure.Controls.Add(Me.txtPostMeasure)
        Me.tabMeasure.Controls.Add(Me.txtPreMeasure)
        Me.tabMeasure.Controls.Add(Me.chkPostGray)
        Me.tabMeasure.Controls.Add(Me.chkPostLog)
        Me.tabMeasure.Controls.Add(Me.chkPostBlue)
        Me.tabMeasure.Controls.Add(Me.chkPostGreen)
        Me.tabMeasure.Controls.Add(Me.chkPostRed)
        Me.tabMeasure.Controls.Add(Me.chkPreGray)
        Me.tabMeasure.Controls.Add(Me.chkPreLog)
        Me.tabMeasure.Controls.Add(Me.chkPreBlue)
        Me.tabMeasure.Controls.Add(Me.chkPreGreen)
        Me.tabMeasure.Controls.Add(Me.chkPreRed)
        Me.tabMeasure.Controls.Add(Me.Label2)
        Me.tabMeasure.Controls.Add(Me.Label1)
        Me.tabMeasure.Controls.Add(Me.pnlHistPost)
        Me.tabMeasure.Controls.Add(Me.pnlHistPre)
        Me.tabMeasure.Location = New System.Drawing.Point(4, 22)
        Me.tabMeasure.Name = "tabMeasure"
        Me.tabMeasure.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMeasure.Size = New System.Drawing.Size(263, 521)
        Me.tabMeasure.TabIndex = 2
        Me.tabMeasure.Text = "Mesures"
        Me.btnHelp23.BackColor = System.Drawing.Color.White
        Me.btnHelp23.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp23.Location = New System.Drawing.Point(195, 152)
        Me.btnHelp23.Name = "btnHelp23"
        Me.btnHelp23.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp23.TabIndex = 29
        Me.btnHelp23.UseVisualStyleBackColor = False
        Me.btnHelp23.Visible = False
        Me.lblPixelColor.AutoSize = True
        Me.lblPixelColor.Location = New System.Drawing.Point(7, 475)
        Me.lblPixelColor.Name = "lblPixelColor"
        Me.lblPixelColor.Size = New System.Drawing.Size(39, 13)
        Me.lblPixelColor.TabIndex = 18
        Me.lblPixelColor.Text = "Label3"
        Me.lblPixelLocation.AutoSize = True
        Me.lblPixelLocation.Location = New System.Drawing.Point(6, 462)
        Me.lblPixelLocation.Name = "lblPixelLocation"
        Me.lblPixelLocation.Size = New System.Drawing.Size(39, 13)
        Me.lblPixelLocation.TabIndex = 17
        Me.lblPixelLocation.Text = "Label3"
        Me.txtColor.BackColor = System.Drawing.Color.White
        Me.txtColor.Location = New System.Drawing.Point(6, 439)
        Me.txtColor.Name = "txtColor"
        Me.txtColor.ReadOnly = True
        Me.txtColor.Size = New System.Drawing.Size(248, 20)
        Me.txtColor.TabIndex = 16
        Me.txtPostMeasure.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPostMeasure.Location = New System.Drawing.Point(57, 373)
        Me.txtPostMeasure.Multiline = True
        Me.txtPostMeasure.Name = "txtPostMeasure"
        Me.txtPostMeasure.ReadOnly = True
        Me.txtPostMeasure.Size = New System.Drawing.Size(197, 60)
        Me.txtPostMeasure.TabIndex = 15
        Me.txtPostMeasure.Text = "ligne 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne 3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne 4"
        Me.txtPostMeasure.Visible = False
        Me.txtPreMeasure.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreMeasure.Location = New System.Drawing.Point(57, 155)
        Me.txtPreMeasure.Multiline = True
        Me.txtPreMeasure.Name = "txtPreMeasure"
        Me.txtPreMeasure.ReadOnly = True
        Me.txtPreMeasure.Size = New System.Drawing.Size(197, 60)
        Me.txtPreMeasure.TabIndex = 14
        Me.txtPreMeasure.Text = "ligne 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne 3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ligne 4"
        Me.txtPreMeasure.Visible = False
        Me.chkPostGray.AutoSize = True
        Me.chkPostGray.Location = New System.Drawing.Point(7, 370)
        Me.chkPostGray.Name = "chkPostGray"
        Me.chkPostGray.Size = New System.Drawing.Size(44, 17)
        Me.chkPostGray.TabIndex = 13
        Me.chkPostGray.Text = "Gris"
        Me.chkPostGray.UseVisualStyleBackColor = True
        Me.chkPostLog.AutoSize = True
        Me.chkPostLog.Location = New System.Drawing.Point(210, 347)
        Me.chkPostLog.Name = "chkPostLog"
        Me.chkPostLog.Size = New System.Drawing.Size(44, 17)
        Me.chkPostLog.TabIndex = 12
        Me.chkPostLog.Text = "Log"
        Me.chkPostLog.UseVisualStyleBackColor = True
        Me.chkPostBlue.AutoSize = True
        Me.chkPostBlue.Checked = True
        Me.chkPostBlue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostBlue.Location = New System.Drawing.Point(122, 347)
        Me.chkPostBlue.Name = "chkPostBlue"
        Me.chkPostBlue.Size = New System.Drawing.Size(47, 17)
        Me.chkPostBlue.TabIndex = 11
        Me.chkPostBlue.Text = "Bleu"
        Me.chkPostBlue.UseVisualStyleBackColor = True
        Me.chkPostGreen.AutoSize = True
        Me.chkPostGreen.Checked = True
        Me.chkPostGreen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostGreen.Location = New System.Drawing.Point(71, 347)
        Me.chkPostGreen.Name = "chkPostGreen"
        Me.chkPostGreen.Size = New System.Drawing.Size(45, 17)
        Me.chkPostGreen.TabIndex = 10
        Me.chkPostGreen.Text = "Vert"
        Me.chkPostGreen.UseVisualStyleBackColor = True
        Me.chkPostRed.AutoSize = True
        Me.chkPostRed.Checked = True
        Me.chkPostRed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostRed.Location = New System.Drawing.Point(7, 347)
        Me.chkPostRed.Name = "chkPostRed"
        Me.chkPostRed.Size = New System.Drawing.Size(58, 17)
        Me.chkPostRed.TabIndex = 9
        Me.chkPostRed.Text = "Rouge"
        Me.chkPostRed.UseVisualStyleBackColor = True
        Me.chkPreGray.AutoSize = True
        Me.chkPreGray.Location = New System.Drawing.Point(7, 157)
        Me.chkPreGray.Name = "chkPreGray"
        Me.chkPreGray.Size = New System.Drawing.Size(44, 17)
        Me.chkPreGray.TabIndex = 8
        Me.chkPreGray.Text = "Gris"
        Me.chkPreGray.UseVisualStyleBackColor = True
        Me.chkPreLog.AutoSize = True
        Me.chkPreLog.Location = New System.Drawing.Point(210, 134)
        Me.chkPreLog.Name = "chkPreLog"
        Me.chkPreLog.Size = New System.Drawing.Size(44, 17)
        Me.chkPreLog.TabIndex = 7
        Me.chkPreLog.Text = "Log"
        Me.chkPreLog.UseVisualStyleBackColor = True
        Me.chkPreBlue.AutoSize = True
        Me.chkPreBlue.Checked = True
        Me.chkPreBlue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreBlue.Location = New System.Drawing.Point(122, 134)
        Me.chkPreBlue.Name = "chkPreBlue"
        Me.chkPreBlue.Size = New System.Drawing.Size(47, 17)
        Me.chkPreBlue.TabIndex = 6
        Me.chkPreBlue.Text = "Bleu"
        Me.chkPreBlue.UseVisualStyleBackColor = True
        Me.chkPreGreen.AutoSize = True
        Me.chkPreGreen.Checked = True
        Me.chkPreGreen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreGreen.Location = New System.Drawing.Point(71, 134)
        Me.chkPreGreen.Name = "chkPreGreen"
        Me.chkPreGreen.Size = New System.Drawing.Size(45, 17)
        Me.chkPreGreen.TabIndex = 5
        Me.chkPreGreen.Text = "Vert"
        Me.chkPreGreen.UseVisualStyleBackColor = True
        Me.chkPreRed.AutoSize = True
        Me.chkPreRed.Checked = True
        Me.chkPreRed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreRed.Location = New System.Drawing.Point(7, 134)
        Me.chkPreRed.Name = "chkPreRed"
        Me.chkPreRed.Size = New System.Drawing.Size(58, 17)
        Me.chkPreRed.TabIndex = 4
        Me.chkPreRed.Text = "Rouge"
        Me.chkPreRed.UseVisualStyleBackColor = True
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 331)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Après traitement"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Avant traitement"
        Me.pnlHistPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHistPost.Location = New System.Drawing.Point(1, 221)
        Me.pnlHistPost.Name = "pnlHistPost"
        Me.pnlHistPost.Size = New System.Drawing.Size(256, 107)
        Me.pnlHistPost.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pnlHistPost.TabIndex = 1
        Me.pnlHistPost.TabStop = False
        Me.pnlHistPre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHistPre.Location = New System.Drawing.Point(4, 6)
        Me.pnlHistPre.Name = "pnlHistPre"
        Me.pnlHistPre.Size = New System.Drawing.Size(256, 107)
        Me.pnlHistPre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pnlHistPre.TabIndex = 0
        Me.pnlHistPre.TabStop = False
        Me.tabFilters.BackColor = System.Drawing.SystemColors.Control
        Me.tabFilters.Controls.Add(Me.btnHelp24)
        Me.tabFilters.Controls.Add(Me.pnlAdvancedFilter)
        Me.tabFilters.Controls.Add(Me.chkFilterAdvanced)
        Me.tabFilters.Controls.Add(Me.chkFilterApply)
        Me.tabFilters.Controls.Add(Me.cmbFilterChoice)
        Me.tabFilters.Controls.Add(Me.eslEffectRatio)
        Me.tabFilters.Location = New System.Drawing.Point(4, 22)
        Me.tabFilters.Name = "tabFilters"
        Me.tabFilters.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFilters.Size = New System.Drawing.Size(263, 521)
        Me.tabFilters.TabIndex = 3
        Me.tabFilters.Text = "Traitements"
        Me.btnHelp24.BackColor = System.Drawing.Color.White
        Me.btnHelp24.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp24.Location = New System.Drawing.Point(3, 305)
        Me.btnHelp24.Name = "btnHelp24"
        Me.btnHelp24.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp24.TabIndex = 29
        Me.btnHelp24.UseVisualStyleBackColor = False
        Me.btnHelp24.Visible = False
        Me.pnlAdvancedFilter.Controls.Add(Me.extSlFilterPasses)
        Me.pnlAdvancedFilter.Controls.Add(Me.eSlFilterSelectivity)
        Me.pnlAdvancedFilter.Controls.Add(Me.eSlFilterRadius)
        Me.pnlAdvancedFilter.Location = New System.Drawing.Point(5, 132)
        Me.pnlAdvancedFilter.Name = "pnlAdvancedFilter"
        Me.pnlAdvancedFilter.Size = New System.Drawing.Size(252, 174)
        Me.pnlAdvancedFilter.TabIndex = 3
        Me.pnlAdvancedFilter.Visible = False
        Me.extSlFilterPasses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlFilterPasses.decimalPoint = 0
        Me.extSlFilterPasses.displayMode = 1
        Me.extSlFilterPasses.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlFilterPasses.Location = New System.Drawing.Point(0, 8)
        Me.extSlFilterPasses.maximum = 10
        Me.extSlFilterPasses.minimum = 1
        Me.extSlFilterPasses.Name = "extSlFilterPasses"
        Me.extSlFilterPasses.pText = "Nombre de passes"
        Me.extSlFilterPasses.ResetByClick = True
        Me.extSlFilterPasses.ResetValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlFilterPasses.Size = New System.Drawing.Size(246, 49)
        Me.extSlFilterPasses.smallChange = 1
        Me.extSlFilterPasses.TabIndex = 2
        Me.extSlFilterPasses.tickFrequency = 1
        Me.extSlFilterPasses.tickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.extSlFilterPasses.value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eSlFilterSelectivity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eSlFilterSelectivity.decimalPoint = 0
        Me.eSlFilterSelectivity.displayMode = 1
        Me.eSlFilterSelectivity.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eSlFilterSelectivity.Location = New System.Drawing.Point(0, 118)
        Me.eSlFilterSelectivity.maximum = 200
        Me.eSlFilterSelectivity.minimum = 1
        Me.eSlFilterSelectivity.Name = "eSlFilterSelectivity"
        Me.eSlFilterSelectivity.pText = "Sélectivité"
        Me.eSlFilterSelectivity.ResetByClick = True
        Me.eSlFilterSelectivity.ResetValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.eSlFilterSelectivity.Size = New System.Drawing.Size(246, 49)
        Me.eSlFilterSelectivity.smallChange = 1
        Me.eSlFilterSelectivity.TabIndex = 1
        Me.eSlFilterSelectivity.tickFrequency = 1
        Me.eSlFilterSelectivity.tickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.eSlFilterSelectivity.value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.eSlFilterRadius.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eSlFilterRadius.decimalPoint = 0
        Me.eSlFilterRadius.displayMode = 1
        Me.eSlFilterRadius.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eSlFilterRadius.Location = New System.Drawing.Point(0, 63)
        Me.eSlFilterRadius.maximum = 20
        Me.eSlFilterRadius.minimum = 1
        Me.eSlFilterRadius.Name = "eSlFilterRadius"
        Me.eSlFilterRadius.pText = "Taille"
        Me.eSlFilterRadius.ResetByClick = True
        Me.eSlFilterRadius.ResetValue = New Decimal(New Integer() {3, 0, 0, 0})
        Me.eSlFilterRadius.Size = New System.Drawing.Size(246, 49)
        Me.eSlFilterRadius.smallChange = 1
        Me.eSlFilterRadius.TabIndex = 0
        Me.eSlFilterRadius.tickFrequency = 1
        Me.eSlFilterRadius.tickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.eSlFilterRadius.value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.chkFilterAdvanced.AutoSize = True
        Me.chkFilterAdvanced.Location = New System.Drawing.Point(5, 54)
        Me.chkFilterAdvanced.Name = "chkFilterAdvanced"
        Me.chkFilterAdvanced.Size = New System.Drawing.Size(123, 17)
        Me.chkFilterAdvanced.TabIndex = 2
        Me.chkFilterAdvanced.Text = "Paramètres avancés"
        Me.chkFilterAdvanced.UseVisualStyleBackColor = True
        Me.chkFilterApply.AutoSize = True
        Me.chkFilterApply.Location = New System.Drawing.Point(6, 31)
        Me.chkFilterApply.Name = "chkFilterApply"
        Me.chkFilterApply.Size = New System.Drawing.Size(130, 17)
        Me.chkFilterApply.TabIndex = 1
        Me.chkFilterApply.Text = "Appliquer le traitement"
        Me.chkFilterApply.UseVisualStyleBackColor = True
        Me.cmbFilterChoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterChoice.FormattingEnabled = True
        Me.cmbFilterChoice.Items.AddRange(New Object() {"Lissage", "Lissage adaptatif", "Netteté 1", "Netteté 2", "Netteté 3", "Amincir l'encre", "Epaissir l'encre"})
        Me.cmbFilterChoice.Location = New System.Drawing.Point(6, 6)
        Me.cmbFilterChoice.Name = "cmbFilterChoice"
        Me.cmbFilterChoice.Size = New System.Drawing.Size(251, 21)
        Me.cmbFilterChoice.TabIndex = 0
        Me.eslEffectRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslEffectRatio.decimalPoint = 0
        Me.eslEffectRatio.displayMode = 1
        Me.eslEffectRatio.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslEffectRatio.Location = New System.Drawing.Point(5, 77)
        Me.eslEffectRatio.maximum = 100
        Me.eslEffectRatio.minimum = 0
        Me.eslEffectRatio.Name = "eslEffectRatio"
        Me.eslEffectRatio.pText = "Effet"
        Me.eslEffectRatio.ResetByClick = True
        Me.eslEffectRatio.ResetValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.eslEffectRatio.Size = New System.Drawing.Size(246, 49)
        Me.eslEffectRatio.smallChange = 5
        Me.eslEffectRatio.TabIndex = 4
        Me.eslEffectRatio.tickFrequency = 10
        Me.eslEffectRatio.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslEffectRatio.value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.tabInk.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabInk.Controls.Add(Me.btnHelp25)
        Me.tabInk.Controls.Add(Me.pnlInkIsBusy)
        Me.tabInk.Controls.Add(Me.lblInfo)
        Me.tabInk.Controls.Add(Me.pnlInkFull)
        Me.tabInk.Controls.Add(Me.rdInkFull)
        Me.tabInk.Controls.Add(Me.rdInkSimple)
        Me.tabInk.Controls.Add(Me.btnInkUnify)
        Me.tabInk.Controls.Add(Me.btnInkShade)
        Me.tabInk.Controls.Add(Me.btnInkPlainColorModify)
        Me.tabInk.Controls.Add(Me.btnInkBorderColorModify)
        Me.tabInk.Controls.Add(Me.lblTitleInnerInk)
        Me.tabInk.Controls.Add(Me.lblTitleBoundaryInk)
        Me.tabInk.Controls.Add(Me.lblInkPlain)
        Me.tabInk.Controls.Add(Me.lblInkBorder)
        Me.tabInk.Controls.Add(Me.btnPaperColor)
        Me.tabInk.Controls.Add(Me.lblPaperColor)
        Me.tabInk.Controls.Add(Me.lblTitlePaperColor)
        Me.tabInk.Controls.Add(Me.btnInkEdgeColorModify)
        Me.tabInk.Controls.Add(Me.lblInkEdge)
        Me.tabInk.Controls.Add(Me.lblTitleInkBoundary)
        Me.tabInk.Controls.Add(Me.btnInkSettings)
        Me.tabInk.Controls.Add(Me.btnInkPeek)
        Me.tabInk.Controls.Add(Me.extSlInkPath)
        Me.tabInk.Controls.Add(Me.extSlPaperMix)
        Me.tabInk.Controls.Add(Me.extSlInkMix)
        Me.tabInk.Location = New System.Drawing.Point(4, 22)
        Me.tabInk.Name = "tabInk"
        Me.tabInk.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInk.Size = New System.Drawing.Size(263, 521)
        Me.tabInk.TabIndex = 4
        Me.tabInk.Text = "Encre"
        Me.tabInk.ToolTipText = "Discrimination entre encre et papier"
        Me.btnHelp25.BackColor = System.Drawing.Color.White
        Me.btnHelp25.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp25.Location = New System.Drawing.Point(6, 452)
        Me.btnHelp25.Name = "btnHelp25"
        Me.btnHelp25.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp25.TabIndex = 29
        Me.btnHelp25.UseVisualStyleBackColor = False
        Me.btnHelp25.Visible = False
        Me.pnlInkIsBusy.Controls.Add(Me.lblInkDetectionInfo)
        Me.pnlInkIsBusy.Controls.Add(Me.btnInkAdvancedSettings)
        Me.pnlInkIsBusy.Controls.Add(Me.lstInkProgress)
        Me.pnlInkIsBusy.Controls.Add(Me.btnShowInkProgress)
        Me.pnlInkIsBusy.Controls.Add(Me.ProgressBar1)
        Me.pnlInkIsBusy.Controls.Add(Me.lblInkLocationProgress)
        Me.pnlInkIsBusy.Location = New System.Drawing.Point(6, 6)
        Me.pnlInkIsBusy.Name = "pnlInkIsBusy"
        Me.pnlInkIsBusy.Size = New System.Drawing.Size(260, 415)
        Me.pnlInkIsBusy.TabIndex = 8
        Me.pnlInkIsBusy.Visible = False
        Me.lblInkDetectionInfo.AutoSize = True
        Me.lblInkDetectionInfo.Location = New System.Drawing.Point(3, 364)
        Me.lblInkDetectionInfo.Name = "lblInkDetectionInfo"
        Me.lblInkDetectionInfo.Size = New System.Drawing.Size(59, 13)
        Me.lblInkDetectionInfo.TabIndex = 24
        Me.lblInkDetectionInfo.Text = "Information"
        Me.lblInkDetectionInfo.Visible = False
        Me.btnInkAdvancedSettings.Location = New System.Drawing.Point(84, 68)
        Me.btnInkAdvancedSettings.Name = "btnInkAdvancedSettings"
        Me.btnInkAdvancedSettings.Size = New System.Drawing.Size(164, 23)
        Me.btnInkAdvancedSettings.TabIndex = 4
        Me.btnInkAdvancedSettings.Text = "Paramètres avancés"
        Me.btnInkAdvancedSettings.UseVisualStyleBackColor = True
        Me.lstInkProgress.FormattingEnabled = True
        Me.lstInkProgress.Location = New System.Drawing.Point(6, 97)
        Me.lstInkProgress.Name = "lstInkProgress"
        Me.lstInkProgress.Size = New System.Drawing.Size(242, 264)
        Me.lstInkProgress.TabIndex = 3
        Me.lstInkProgress.Visible = False
        Me.btnShowInkProgress.Location = New System.Drawing.Point(3, 68)
        Me.btnShowInkProgress.Name = "btnShowInkProgress"
        Me.btnShowInkProgress.Size = New System.Drawing.Size(75, 23)
        Me.btnShowInkProgress.TabIndex = 2
        Me.btnShowInkProgress.Text = "Détails"
        Me.btnShowInkProgress.UseVisualStyleBackColor = True
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 39)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(242, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 1
        Me.ProgressBar1.Value = 100
        Me.lblInkLocationProgress.AutoSize = True
        Me.lblInkLocationProgress.Location = New System.Drawing.Point(3, 10)
        Me.lblInkLocationProgress.Name = "lblInkLocationProgress"
        Me.lblInkLocationProgress.Size = New System.Drawing.Size(245, 13)
        Me.lblInkLocationProgress.TabIndex = 0
        Me.lblInkLocationProgress.Text = "Localisation de l'encre en cours. Veuillez patienter."
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(6, 353)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(59, 13)
        Me.lblInfo.TabIndex = 23
        Me.lblInfo.Text = "Information"
        Me.lblInfo.Visible = False
        Me.pnlInkFull.Controls.Add(Me.btnInkUnify_Ext)
        Me.pnlInkFull.Controls.Add(Me.btnInkShade_Ext)
        Me.pnlInkFull.Controls.Add(Me.btnInkPeek_Ext)
        Me.pnlInkFull.Controls.Add(Me.lblInkPlain_Ext)
        Me.pnlInkFull.Controls.Add(Me.eslInkPlain_Ext)
        Me.pnlInkFull.Controls.Add(Me.lblInkBorder_Ext)
        Me.pnlInkFull.Controls.Add(Me.eslInkEdge_Ext)
        Me.pnlInkFull.Controls.Add(Me.lblInkEdge_Ext)
        Me.pnlInkFull.Controls.Add(Me.eslInkBorder_Ext)
        Me.pnlInkFull.Controls.Add(Me.lblPaperColor_Ext)
        Me.pnlInkFull.Controls.Add(Me.eslPaperRatio)
        Me.pnlInkFull.Location = New System.Drawing.Point(142, 15)
        Me.pnlInkFull.Name = "pnlInkFull"
        Me.pnlInkFull.Size = New System.Drawing.Size(258, 292)
        Me.pnlInkFull.TabIndex = 22
        Me.btnInkUnify_Ext.Location = New System.Drawing.Point(88, 237)
        Me.btnInkUnify_Ext.Name = "btnInkUnify_Ext"
        Me.btnInkUnify_Ext.Size = New System.Drawing.Size(75, 23)
        Me.btnInkUnify_Ext.TabIndex = 17
        Me.btnInkUnify_Ext.Text = "Uni"
        Me.btnInkUnify_Ext.UseVisualStyleBackColor = True
        Me.btnInkShade_Ext.Location = New System.Drawing.Point(7, 237)
        Me.btnInkShade_Ext.Name = "btnInkShade_Ext"
        Me.btnInkShade_Ext.Size = New System.Drawing.Size(75, 23)
        Me.btnInkShade_Ext.TabIndex = 16
        Me.btnInkShade_Ext.Text = "Dégradé"
        Me.btnInkShade_Ext.UseVisualStyleBackColor = True
        Me.btnInkPeek_Ext.Location = New System.Drawing.Point(3, 57)
        Me.btnInkPeek_Ext.Name = "btnInkPeek_Ext"
        Me.btnInkPeek_Ext.Size = New System.Drawing.Size(160, 23)
        Me.btnInkPeek_Ext.TabIndex = 15
        Me.btnInkPeek_Ext.Text = "Prélever la couleur du papier"
        Me.btnInkPeek_Ext.UseVisualStyleBackColor = True
        Me.lblInkPlain_Ext.BackColor = System.Drawing.Color.Maroon
        Me.lblInkPlain_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInkPlain_Ext.Location = New System.Drawing.Point(7, 211)
        Me.lblInkPlain_Ext.Name = "lblInkPlain_Ext"
        Me.lblInkPlain_Ext.Size = New System.Drawing.Size(45, 17)
        Me.lblInkPlain_Ext.TabIndex = 14
        Me.lblInkPlain_Ext.Tag = "No Access"
        Me.eslInkPlain_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslInkPlain_Ext.decimalPoint = 0
        Me.eslInkPlain_Ext.displayMode = 2
        Me.eslInkPlain_Ext.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslInkPlain_Ext.Location = New System.Drawing.Point(3, 185)
        Me.eslInkPlain_Ext.maximum = 100
        Me.eslInkPlain_Ext.minimum = 0
        Me.eslInkPlain_Ext.Name = "eslInkPlain_Ext"
        Me.eslInkPlain_Ext.pText = "Original                                           encre"
        Me.eslInkPlain_Ext.ResetByClick = True
        Me.eslInkPlain_Ext.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslInkPlain_Ext.Size = New System.Drawing.Size(251, 46)
        Me.eslInkPlain_Ext.smallChange = 1
        Me.eslInkPlain_Ext.TabIndex = 13
        Me.eslInkPlain_Ext.tickFrequency = 5
        Me.eslInkPlain_Ext.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslInkPlain_Ext.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.lblInkBorder_Ext.BackColor = System.Drawing.Color.Red
        Me.lblInkBorder_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInkBorder_Ext.Location = New System.Drawing.Point(7, 161)
        Me.lblInkBorder_Ext.Name = "lblInkBorder_Ext"
        Me.lblInkBorder_Ext.Size = New System.Drawing.Size(45, 17)
        Me.lblInkBorder_Ext.TabIndex = 12
        Me.lblInkBorder_Ext.Tag = "No Access"
        Me.eslInkEdge_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslInkEdge_Ext.decimalPoint = 0
        Me.eslInkEdge_Ext.displayMode = 2
        Me.eslInkEdge_Ext.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslInkEdge_Ext.Location = New System.Drawing.Point(3, 135)
        Me.eslInkEdge_Ext.maximum = 100
        Me.eslInkEdge_Ext.minimum = 0
        Me.eslInkEdge_Ext.Name = "eslInkEdge_Ext"
        Me.eslInkEdge_Ext.pText = "Original                                  Bord encre"
        Me.eslInkEdge_Ext.ResetByClick = True
        Me.eslInkEdge_Ext.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslInkEdge_Ext.Size = New System.Drawing.Size(251, 46)
        Me.eslInkEdge_Ext.smallChange = 1
        Me.eslInkEdge_Ext.TabIndex = 11
        Me.eslInkEdge_Ext.tickFrequency = 5
        Me.eslInkEdge_Ext.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslInkEdge_Ext.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.lblInkEdge_Ext.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblInkEdge_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInkEdge_Ext.Location = New System.Drawing.Point(7, 112)
        Me.lblInkEdge_Ext.Name = "lblInkEdge_Ext"
        Me.lblInkEdge_Ext.Size = New System.Drawing.Size(45, 17)
        Me.lblInkEdge_Ext.TabIndex = 10
        Me.lblInkEdge_Ext.Tag = "No Access"
        Me.eslInkBorder_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslInkBorder_Ext.decimalPoint = 0
        Me.eslInkBorder_Ext.displayMode = 2
        Me.eslInkBorder_Ext.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslInkBorder_Ext.Location = New System.Drawing.Point(3, 86)
        Me.eslInkBorder_Ext.maximum = 100
        Me.eslInkBorder_Ext.minimum = 0
        Me.eslInkBorder_Ext.Name = "eslInkBorder_Ext"
        Me.eslInkBorder_Ext.pText = "Original                                Limite encre"
        Me.eslInkBorder_Ext.ResetByClick = True
        Me.eslInkBorder_Ext.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslInkBorder_Ext.Size = New System.Drawing.Size(251, 46)
        Me.eslInkBorder_Ext.smallChange = 1
        Me.eslInkBorder_Ext.TabIndex = 9
        Me.eslInkBorder_Ext.tickFrequency = 5
        Me.eslInkBorder_Ext.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslInkBorder_Ext.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.lblPaperColor_Ext.BackColor = System.Drawing.Color.White
        Me.lblPaperColor_Ext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPaperColor_Ext.Location = New System.Drawing.Point(7, 32)
        Me.lblPaperColor_Ext.Name = "lblPaperColor_Ext"
        Me.lblPaperColor_Ext.Size = New System.Drawing.Size(45, 17)
        Me.lblPaperColor_Ext.TabIndex = 8
        Me.lblPaperColor_Ext.Tag = "No Access"
        Me.eslPaperRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eslPaperRatio.decimalPoint = 0
        Me.eslPaperRatio.displayMode = 2
        Me.eslPaperRatio.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eslPaperRatio.Location = New System.Drawing.Point(3, 5)
        Me.eslPaperRatio.maximum = 100
        Me.eslPaperRatio.minimum = 0
        Me.eslPaperRatio.Name = "eslPaperRatio"
        Me.eslPaperRatio.pText = "Original                                           Papier"
        Me.eslPaperRatio.ResetByClick = True
        Me.eslPaperRatio.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.eslPaperRatio.Size = New System.Drawing.Size(251, 46)
        Me.eslPaperRatio.smallChange = 1
        Me.eslPaperRatio.TabIndex = 7
        Me.eslPaperRatio.tickFrequency = 5
        Me.eslPaperRatio.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.eslPaperRatio.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.rdInkFull.AutoSize = True
        Me.rdInkFull.Location = New System.Drawing.Point(129, 6)
        Me.rdInkFull.Name = "rdInkFull"
        Me.rdInkFull.Size = New System.Drawing.Size(115, 17)
        Me.rdInkFull.TabIndex = 21
        Me.rdInkFull.Text = "Réglages complets"
        Me.rdInkFull.UseVisualStyleBackColor = True
        Me.rdInkSimple.AutoSize = True
        Me.rdInkSimple.Checked = True
        Me.rdInkSimple.Location = New System.Drawing.Point(6, 6)
        Me.rdInkSimple.Name = "rdInkSimple"
        Me.rdInkSimple.Size = New System.Drawing.Size(107, 17)
        Me.rdInkSimple.TabIndex = 20
        Me.rdInkSimple.TabStop = True
        Me.rdInkSimple.Text = "Réglages simples"
        Me.rdInkSimple.UseVisualStyleBackColor = True
        Me.btnInkUnify.Location = New System.Drawing.Point(9, 123)
        Me.btnInkUnify.Name = "btnInkUnify"
        Me.btnInkUnify.Size = New System.Drawing.Size(75, 23)
        Me.btnInkUnify.TabIndex = 17
        Me.btnInkUnify.Text = "Uni"
        Me.btnInkUnify.UseVisualStyleBackColor = True
        Me.btnInkShade.Location = New System.Drawing.Point(101, 123)
        Me.btnInkShade.Name = "btnInkShade"
        Me.btnInkShade.Size = New System.Drawing.Size(75, 23)
        Me.btnInkShade.TabIndex = 16
        Me.btnInkShade.Text = "Dégradé"
        Me.btnInkShade.UseVisualStyleBackColor = True
        Me.btnInkPlainColorModify.Location = New System.Drawing.Point(182, 95)
        Me.btnInkPlainColorModify.Name = "btnInkPlainColorModify"
        Me.btnInkPlainColorModify.Size = New System.Drawing.Size(75, 23)
        Me.btnInkPlainColorModify.TabIndex = 15
        Me.btnInkPlainColorModify.Text = "Modifier"
        Me.btnInkPlainColorModify.UseVisualStyleBackColor = True
        Me.btnInkBorderColorModify.Location = New System.Drawing.Point(181, 69)
        Me.btnInkBorderColorModify.Name = "btnInkBorderColorModify"
        Me.btnInkBorderColorModify.Size = New System.Drawing.Size(75, 23)
        Me.btnInkBorderColorModify.TabIndex = 14
        Me.btnInkBorderColorModify.Text = "Modifier"
        Me.btnInkBorderColorModify.UseVisualStyleBackColor = True
        Me.lblTitleInnerInk.AutoSize = True
        Me.lblTitleInnerInk.Location = New System.Drawing.Point(6, 100)
        Me.lblTitleInnerInk.Name = "lblTitleInnerInk"
        Me.lblTitleInnerInk.Size = New System.Drawing.Size(66, 13)
        Me.lblTitleInnerInk.TabIndex = 13
        Me.lblTitleInnerInk.Text = "Pleine encre"
        Me.lblTitleBoundaryInk.AutoSize = True
        Me.lblTitleBoundaryInk.Location = New System.Drawing.Point(6, 74)
        Me.lblTitleBoundaryInk.Name = "lblTitleBoundaryInk"
        Me.lblTitleBoundaryInk.Size = New System.Drawing.Size(59, 13)
        Me.lblTitleBoundaryInk.TabIndex = 12
        Me.lblTitleBoundaryInk.Text = "Bord encre"
        Me.lblInkPlain.BackColor = System.Drawing.Color.DarkRed
        Me.lblInkPlain.Location = New System.Drawing.Point(99, 93)
        Me.lblInkPlain.Name = "lblInkPlain"
        Me.lblInkPlain.Size = New System.Drawing.Size(78, 27)
        Me.lblInkPlain.TabIndex = 11
        Me.lblInkPlain.Tag = "No Access"
        Me.lblInkBorder.BackColor = System.Drawing.Color.Red
        Me.lblInkBorder.Location = New System.Drawing.Point(99, 67)
        Me.lblInkBorder.Name = "lblInkBorder"
        Me.lblInkBorder.Size = New System.Drawing.Size(78, 27)
        Me.lblInkBorder.TabIndex = 10
        Me.lblInkBorder.Tag = "No Access"
        Me.btnPaperColor.Location = New System.Drawing.Point(182, 217)
        Me.btnPaperColor.Name = "btnPaperColor"
        Me.btnPaperColor.Size = New System.Drawing.Size(75, 23)
        Me.btnPaperColor.TabIndex = 5
        Me.btnPaperColor.Text = "Modifier"
        Me.btnPaperColor.UseVisualStyleBackColor = True
        Me.lblPaperColor.BackColor = System.Drawing.Color.White
        Me.lblPaperColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPaperColor.Location = New System.Drawing.Point(98, 224)
        Me.lblPaperColor.Name = "lblPaperColor"
        Me.lblPaperColor.Size = New System.Drawing.Size(78, 27)
        Me.lblPaperColor.TabIndex = 4
        Me.lblPaperColor.Tag = "No Access"
        Me.lblTitlePaperColor.AutoSize = True
        Me.lblTitlePaperColor.Location = New System.Drawing.Point(6, 231)
        Me.lblTitlePaperColor.Name = "lblTitlePaperColor"
        Me.lblTitlePaperColor.Size = New System.Drawing.Size(90, 13)
        Me.lblTitlePaperColor.TabIndex = 3
        Me.lblTitlePaperColor.Text = "Couleur du papier"
        Me.btnInkEdgeColorModify.Location = New System.Drawing.Point(181, 43)
        Me.btnInkEdgeColorModify.Name = "btnInkEdgeColorModify"
        Me.btnInkEdgeColorModify.Size = New System.Drawing.Size(75, 23)
        Me.btnInkEdgeColorModify.TabIndex = 2
        Me.btnInkEdgeColorModify.Text = "Modifier"
        Me.btnInkEdgeColorModify.UseVisualStyleBackColor = True
        Me.lblInkEdge.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblInkEdge.Location = New System.Drawing.Point(99, 44)
        Me.lblInkEdge.Name = "lblInkEdge"
        Me.lblInkEdge.Size = New System.Drawing.Size(78, 23)
        Me.lblInkEdge.TabIndex = 1
        Me.lblInkEdge.Tag = "No access"
        Me.lblTitleInkBoundary.AutoSize = True
        Me.lblTitleInkBoundary.Location = New System.Drawing.Point(6, 48)
        Me.lblTitleInkBoundary.Name = "lblTitleInkBoundary"
        Me.lblTitleInkBoundary.Size = New System.Drawing.Size(64, 13)
        Me.lblTitleInkBoundary.TabIndex = 0
        Me.lblTitleInkBoundary.Text = "Limite encre"
        Me.btnInkSettings.Location = New System.Drawing.Point(6, 327)
        Me.btnInkSettings.Name = "btnInkSettings"
        Me.btnInkSettings.Size = New System.Drawing.Size(254, 23)
        Me.btnInkSettings.TabIndex = 9
        Me.btnInkSettings.Text = "Paramètres de détection de l'encre"
        Me.btnInkSettings.UseVisualStyleBackColor = True
        Me.btnInkPeek.Location = New System.Drawing.Point(181, 246)
        Me.btnInkPeek.Name = "btnInkPeek"
        Me.btnInkPeek.Size = New System.Drawing.Size(75, 23)
        Me.btnInkPeek.TabIndex = 19
        Me.btnInkPeek.Text = "Prélever"
        Me.btnInkPeek.UseVisualStyleBackColor = True
        Me.extSlInkPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlInkPath.decimalPoint = 0
        Me.extSlInkPath.displayMode = 2
        Me.extSlInkPath.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlInkPath.Location = New System.Drawing.Point(6, 396)
        Me.extSlInkPath.maximum = 100
        Me.extSlInkPath.minimum = 0
        Me.extSlInkPath.Name = "extSlInkPath"
        Me.extSlInkPath.pText = "Original                                           encre"
        Me.extSlInkPath.ResetByClick = True
        Me.extSlInkPath.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlInkPath.Size = New System.Drawing.Size(251, 46)
        Me.extSlInkPath.smallChange = 1
        Me.extSlInkPath.TabIndex = 18
        Me.extSlInkPath.tickFrequency = 5
        Me.extSlInkPath.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlInkPath.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlPaperMix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlPaperMix.decimalPoint = 0
        Me.extSlPaperMix.displayMode = 2
        Me.extSlPaperMix.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlPaperMix.Location = New System.Drawing.Point(6, 275)
        Me.extSlPaperMix.maximum = 100
        Me.extSlPaperMix.minimum = 0
        Me.extSlPaperMix.Name = "extSlPaperMix"
        Me.extSlPaperMix.pText = "Original                                         papier"
        Me.extSlPaperMix.ResetByClick = True
        Me.extSlPaperMix.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlPaperMix.Size = New System.Drawing.Size(251, 46)
        Me.extSlPaperMix.smallChange = 1
        Me.extSlPaperMix.TabIndex = 7
        Me.extSlPaperMix.tickFrequency = 5
        Me.extSlPaperMix.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlPaperMix.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlInkMix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlInkMix.decimalPoint = 0
        Me.extSlInkMix.displayMode = 2
        Me.extSlInkMix.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlInkMix.Location = New System.Drawing.Point(6, 165)
        Me.extSlInkMix.maximum = 100
        Me.extSlInkMix.minimum = 0
        Me.extSlInkMix.Name = "extSlInkMix"
        Me.extSlInkMix.pText = "Original                                           encre"
        Me.extSlInkMix.ResetByClick = True
        Me.extSlInkMix.ResetValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.extSlInkMix.Size = New System.Drawing.Size(251, 46)
        Me.extSlInkMix.smallChange = 1
        Me.extSlInkMix.TabIndex = 6
        Me.extSlInkMix.tickFrequency = 5
        Me.extSlInkMix.tickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.extSlInkMix.value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.tabContrastByZones.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabContrastByZones.Controls.Add(Me.btnHelp26)
        Me.tabContrastByZones.Controls.Add(Me.chkAutoCtrByZone)
        Me.tabContrastByZones.Controls.Add(Me.chkAutoLumByZone)
        Me.tabContrastByZones.Controls.Add(Me.chkContrastByZones)
        Me.tabContrastByZones.Controls.Add(Me.extSlAutoLum)
        Me.tabContrastByZones.Controls.Add(Me.extSlAutoCtr)
        Me.tabContrastByZones.Controls.Add(Me.UsrContrastZones1)
        Me.tabContrastByZones.Location = New System.Drawing.Point(4, 22)
        Me.tabContrastByZones.Name = "tabContrastByZones"
        Me.tabContrastByZones.Padding = New System.Windows.Forms.Padding(3)
        Me.tabContrastByZones.Size = New System.Drawing.Size(263, 521)
        Me.tabContrastByZones.TabIndex = 5
        Me.tabContrastByZones.Text = "Zones"
        Me.btnHelp26.BackColor = System.Drawing.Color.White
        Me.btnHelp26.BackgroundImage = My.Resources.Resources.grp_Help
        Me.btnHelp26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp26.Location = New System.Drawing.Point(6, 452)
        Me.btnHelp26.Name = "btnHelp26"
        Me.btnHelp26.Size = New System.Drawing.Size(62, 63)
        Me.btnHelp26.TabIndex = 29
        Me.btnHelp26.UseVisualStyleBackColor = False
        Me.btnHelp26.Visible = False
        Me.chkAutoCtrByZone.AutoSize = True
        Me.chkAutoCtrByZone.Location = New System.Drawing.Point(29, 105)
        Me.chkAutoCtrByZone.Name = "chkAutoCtrByZone"
        Me.chkAutoCtrByZone.Size = New System.Drawing.Size(176, 17)
        Me.chkAutoCtrByZone.TabIndex = 3
        Me.chkAutoCtrByZone.Text = "Contraste automatique par zone"
        Me.chkAutoCtrByZone.UseVisualStyleBackColor = True
        Me.chkAutoLumByZone.AutoSize = True
        Me.chkAutoLumByZone.Checked = True
        Me.chkAutoLumByZone.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoLumByZone.Location = New System.Drawing.Point(29, 29)
        Me.chkAutoLumByZone.Name = "chkAutoLumByZone"
        Me.chkAutoLumByZone.Size = New System.Drawing.Size(181, 17)
        Me.chkAutoLumByZone.TabIndex = 2
        Me.chkAutoLumByZone.Text = "Luminosité automatique par zone"
        Me.chkAutoLumByZone.UseVisualStyleBackColor = True
        Me.chkContrastByZones.AutoSize = True
        Me.chkContrastByZones.Location = New System.Drawing.Point(3, 6)
        Me.chkContrastByZones.Name = "chkContrastByZones"
        Me.chkContrastByZones.Size = New System.Drawing.Size(184, 17)
        Me.chkContrastByZones.TabIndex = 1
        Me.chkContrastByZones.Text = "Exposition automatique par zones"
        Me.chkContrastByZones.UseVisualStyleBackColor = True
        Me.extSlAutoLum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlAutoLum.decimalPoint = 0
        Me.extSlAutoLum.displayMode = 1
        Me.extSlAutoLum.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlAutoLum.Location = New System.Drawing.Point(29, 52)
        Me.extSlAutoLum.maximum = 100
        Me.extSlAutoLum.minimum = 1
        Me.extSlAutoLum.Name = "extSlAutoLum"
        Me.extSlAutoLum.pText = "Correction"
        Me.extSlAutoLum.ResetByClick = True
        Me.extSlAutoLum.ResetValue = New Decimal(New Integer() {45, 0, 0, 0})
        Me.extSlAutoLum.Size = New System.Drawing.Size(228, 47)
        Me.extSlAutoLum.smallChange = 1
        Me.extSlAutoLum.TabIndex = 5
        Me.extSlAutoLum.tickFrequency = 5
        Me.extSlAutoLum.tickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.extSlAutoLum.value = New Decimal(New Integer() {45, 0, 0, 0})
        Me.extSlAutoCtr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.extSlAutoCtr.decimalPoint = 0
        Me.extSlAutoCtr.displayMode = 1
        Me.extSlAutoCtr.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.extSlAutoCtr.Location = New System.Drawing.Point(29, 128)
        Me.extSlAutoCtr.maximum = 10
        Me.extSlAutoCtr.minimum = 1
        Me.extSlAutoCtr.Name = "extSlAutoCtr"
        Me.extSlAutoCtr.pText = "Correction"
        Me.extSlAutoCtr.ResetByClick = True
        Me.extSlAutoCtr.ResetValue = New Decimal(New Integer() {3, 0, 0, 0})
        Me.extSlAutoCtr.Size = New System.Drawing.Size(228, 47)
        Me.extSlAutoCtr.smallChange = 1
        Me.extSlAutoCtr.TabIndex = 4
        Me.extSlAutoCtr.tickFrequency = 1
        Me.extSlAutoCtr.tickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.extSlAutoCtr.value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.extSlAutoCtr.Visible = False
        Me.UsrContrastZones1.controlSize = 256
        Me.UsrContrastZones1.Location = New System.Drawing.Point(5, 190)
        Me.UsrContrastZones1.Name = "UsrContrastZones1"
        Me.UsrContrastZones1.Size = New System.Drawing.Size(256, 256)
        Me.UsrContrastZones1.TabIndex = 0
        Me.tabGeometry.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabGeometry.Controls.Add(Me.btnHelp27)
        Me.tabGeometry.Controls.Add(Me.chkGridRows)
        Me.tabGeometry.Controls.Add(Me.btnGeometryUndo)
        Me.tabGeometry.Controls.Add(Me.btnGeometryRedo)
        Me.tabGeometry.Controls.Add(Me.chkGeometryDisplayMarkers)
        Me.tabGeometry.Controls.Add(Me.btnRotateLeft)
        Me.tabGeometry.Controls.Add(Me.btnRotateRight)
        Me.tabGeometry.Controls.Add(Me.chkGeometryPreview)
        Me.tabGeometry.Controls.Add(Me.lblDestinationSize)
        Me.tabGeometry.Controls.Add(Me.lblSourceSize)
        Me.tabGeometry.Controls.Add(Me.lblFinalSize)
        Me.tabGeometry.Controls.Add(Me.lblOriginalSize)
        Me.tabGeometry.Controls.Add(Me.btnSymetryH)
    End Sub

#End Region

End Class
