<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarkerFormat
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
        Me.lblMarkerText = New System.Windows.Forms.Label()
        Me.txtMarkerText = New System.Windows.Forms.TextBox()
        Me.btnFont = New System.Windows.Forms.Button()
        Me.btnFontColor = New System.Windows.Forms.Button()
        Me.btnBackColor = New System.Windows.Forms.Button()
        Me.btnLineColor = New System.Windows.Forms.Button()
        Me.lblShape = New System.Windows.Forms.Label()
        Me.cmbShape = New System.Windows.Forms.ComboBox()
        Me.lblLineWidth = New System.Windows.Forms.Label()
        Me.numLineWidth = New System.Windows.Forms.NumericUpDown()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dlgFont = New System.Windows.Forms.FontDialog()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        CType(Me.numLineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMarkerText
        '
        Me.lblMarkerText.Location = New System.Drawing.Point(12, 12)
        Me.lblMarkerText.Name = "lblMarkerText"
        Me.lblMarkerText.Size = New System.Drawing.Size(110, 20)
        Me.lblMarkerText.TabIndex = 0
        Me.lblMarkerText.Text = "Texte du repère"
        '
        'txtMarkerText
        '
        Me.txtMarkerText.Location = New System.Drawing.Point(128, 9)
        Me.txtMarkerText.Name = "txtMarkerText"
        Me.txtMarkerText.Size = New System.Drawing.Size(244, 20)
        Me.txtMarkerText.TabIndex = 1
        '
        'btnFont
        '
        Me.btnFont.Location = New System.Drawing.Point(12, 40)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(176, 26)
        Me.btnFont.TabIndex = 2
        Me.btnFont.Text = "Police de caractères"
        Me.btnFont.UseVisualStyleBackColor = True
        '
        'btnFontColor
        '
        Me.btnFontColor.Location = New System.Drawing.Point(196, 40)
        Me.btnFontColor.Name = "btnFontColor"
        Me.btnFontColor.Size = New System.Drawing.Size(176, 26)
        Me.btnFontColor.TabIndex = 3
        Me.btnFontColor.Text = "Couleur du texte"
        Me.btnFontColor.UseVisualStyleBackColor = True
        '
        'btnBackColor
        '
        Me.btnBackColor.Location = New System.Drawing.Point(12, 72)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(176, 26)
        Me.btnBackColor.TabIndex = 4
        Me.btnBackColor.Text = "Couleur de fond"
        Me.btnBackColor.UseVisualStyleBackColor = True
        '
        'btnLineColor
        '
        Me.btnLineColor.Location = New System.Drawing.Point(196, 72)
        Me.btnLineColor.Name = "btnLineColor"
        Me.btnLineColor.Size = New System.Drawing.Size(176, 26)
        Me.btnLineColor.TabIndex = 5
        Me.btnLineColor.Text = "Bordure"
        Me.btnLineColor.UseVisualStyleBackColor = True
        '
        'lblShape
        '
        Me.lblShape.Location = New System.Drawing.Point(12, 108)
        Me.lblShape.Name = "lblShape"
        Me.lblShape.Size = New System.Drawing.Size(110, 20)
        Me.lblShape.TabIndex = 6
        Me.lblShape.Text = "Cadre"
        '
        'cmbShape
        '
        Me.cmbShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShape.FormattingEnabled = True
        Me.cmbShape.Items.AddRange(New Object() {"Aucun", "Rectangle", "Ellipse", "Rectangle arrondi"})
        Me.cmbShape.Location = New System.Drawing.Point(128, 105)
        Me.cmbShape.Name = "cmbShape"
        Me.cmbShape.Size = New System.Drawing.Size(244, 21)
        Me.cmbShape.TabIndex = 7
        '
        'lblLineWidth
        '
        Me.lblLineWidth.Location = New System.Drawing.Point(12, 136)
        Me.lblLineWidth.Name = "lblLineWidth"
        Me.lblLineWidth.Size = New System.Drawing.Size(110, 20)
        Me.lblLineWidth.TabIndex = 8
        Me.lblLineWidth.Text = "Epaisseur du trait"
        '
        'numLineWidth
        '
        Me.numLineWidth.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numLineWidth.Location = New System.Drawing.Point(128, 134)
        Me.numLineWidth.Name = "numLineWidth"
        Me.numLineWidth.Size = New System.Drawing.Size(60, 20)
        Me.numLineWidth.TabIndex = 9
        '
        'pnlPreview
        '
        Me.pnlPreview.BackColor = System.Drawing.Color.White
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreview.Location = New System.Drawing.Point(12, 164)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(360, 90)
        Me.pnlPreview.TabIndex = 10
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(12, 262)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(266, 28)
        Me.btnApply.TabIndex = 11
        Me.btnApply.Text = "Appliquer texte et format au repère sélectionné"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(284, 262)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 28)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Fermer"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmMarkerFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 302)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.pnlPreview)
        Me.Controls.Add(Me.numLineWidth)
        Me.Controls.Add(Me.lblLineWidth)
        Me.Controls.Add(Me.cmbShape)
        Me.Controls.Add(Me.lblShape)
        Me.Controls.Add(Me.btnLineColor)
        Me.Controls.Add(Me.btnBackColor)
        Me.Controls.Add(Me.btnFontColor)
        Me.Controls.Add(Me.btnFont)
        Me.Controls.Add(Me.txtMarkerText)
        Me.Controls.Add(Me.lblMarkerText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMarkerFormat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Format du repère"
        CType(Me.numLineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblMarkerText As System.Windows.Forms.Label
    Friend WithEvents txtMarkerText As System.Windows.Forms.TextBox
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents btnFontColor As System.Windows.Forms.Button
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents btnLineColor As System.Windows.Forms.Button
    Friend WithEvents lblShape As System.Windows.Forms.Label
    Friend WithEvents cmbShape As System.Windows.Forms.ComboBox
    Friend WithEvents lblLineWidth As System.Windows.Forms.Label
    Friend WithEvents numLineWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlPreview As System.Windows.Forms.Panel
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
End Class
