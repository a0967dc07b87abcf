<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPageBreakSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPageBreakSetup))
        Me.lblText = New System.Windows.Forms.Label()
        Me.txtBreakText = New System.Windows.Forms.TextBox()
        Me.grpLabelLocation = New System.Windows.Forms.GroupBox()
        Me.rdLabelLeft = New System.Windows.Forms.RadioButton()
        Me.rdLabelCenter = New System.Windows.Forms.RadioButton()
        Me.rdLabelRight = New System.Windows.Forms.RadioButton()
        Me.grpLength = New System.Windows.Forms.GroupBox()
        Me.rdShort = New System.Windows.Forms.RadioButton()
        Me.rdLong = New System.Windows.Forms.RadioButton()
        Me.btnTextColor = New System.Windows.Forms.Button()
        Me.pnlTextColor = New System.Windows.Forms.Panel()
        Me.chkApplyToAll = New System.Windows.Forms.CheckBox()
        Me.rtbPreview = New System.Windows.Forms.RichTextBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(12, 15)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(90, 16)
        Me.lblText.Text = "Texte"
        '
        'txtBreakText
        '
        Me.txtBreakText.Location = New System.Drawing.Point(108, 12)
        Me.txtBreakText.Name = "txtBreakText"
        Me.txtBreakText.Size = New System.Drawing.Size(300, 20)
        '
        'grpLabelLocation
        '
        Me.grpLabelLocation.Location = New System.Drawing.Point(12, 42)
        Me.grpLabelLocation.Name = "grpLabelLocation"
        Me.grpLabelLocation.Size = New System.Drawing.Size(194, 96)
        Me.grpLabelLocation.Text = "Position du libellé"
        Me.grpLabelLocation.Controls.Add(Me.rdLabelLeft)
        Me.grpLabelLocation.Controls.Add(Me.rdLabelCenter)
        Me.grpLabelLocation.Controls.Add(Me.rdLabelRight)
        '
        'rdLabelLeft
        '
        Me.rdLabelLeft.Location = New System.Drawing.Point(10, 20)
        Me.rdLabelLeft.Name = "rdLabelLeft"
        Me.rdLabelLeft.Size = New System.Drawing.Size(178, 20)
        Me.rdLabelLeft.Text = "Libellé à gauche"
        Me.rdLabelLeft.UseVisualStyleBackColor = True
        '
        'rdLabelCenter
        '
        Me.rdLabelCenter.Checked = True
        Me.rdLabelCenter.Location = New System.Drawing.Point(10, 44)
        Me.rdLabelCenter.Name = "rdLabelCenter"
        Me.rdLabelCenter.Size = New System.Drawing.Size(178, 20)
        Me.rdLabelCenter.Text = "Libellé centré"
        Me.rdLabelCenter.UseVisualStyleBackColor = True
        '
        'rdLabelRight
        '
        Me.rdLabelRight.Location = New System.Drawing.Point(10, 68)
        Me.rdLabelRight.Name = "rdLabelRight"
        Me.rdLabelRight.Size = New System.Drawing.Size(178, 20)
        Me.rdLabelRight.Text = "Libellé à droite"
        Me.rdLabelRight.UseVisualStyleBackColor = True
        '
        'grpLength
        '
        Me.grpLength.Location = New System.Drawing.Point(214, 42)
        Me.grpLength.Name = "grpLength"
        Me.grpLength.Size = New System.Drawing.Size(194, 72)
        Me.grpLength.Text = "Longueur du saut de section"
        Me.grpLength.Controls.Add(Me.rdShort)
        Me.grpLength.Controls.Add(Me.rdLong)
        '
        'rdShort
        '
        Me.rdShort.Checked = True
        Me.rdShort.Location = New System.Drawing.Point(10, 20)
        Me.rdShort.Name = "rdShort"
        Me.rdShort.Size = New System.Drawing.Size(178, 20)
        Me.rdShort.Text = "Court"
        Me.rdShort.UseVisualStyleBackColor = True
        '
        'rdLong
        '
        Me.rdLong.Location = New System.Drawing.Point(10, 44)
        Me.rdLong.Name = "rdLong"
        Me.rdLong.Size = New System.Drawing.Size(178, 20)
        Me.rdLong.Text = "Long"
        Me.rdLong.UseVisualStyleBackColor = True
        '
        'btnTextColor
        '
        Me.btnTextColor.Location = New System.Drawing.Point(214, 118)
        Me.btnTextColor.Name = "btnTextColor"
        Me.btnTextColor.Size = New System.Drawing.Size(160, 24)
        Me.btnTextColor.Text = "Couleur du texte"
        Me.btnTextColor.UseVisualStyleBackColor = True
        '
        'pnlTextColor
        '
        Me.pnlTextColor.BackColor = System.Drawing.Color.Black
        Me.pnlTextColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTextColor.Location = New System.Drawing.Point(380, 118)
        Me.pnlTextColor.Name = "pnlTextColor"
        Me.pnlTextColor.Size = New System.Drawing.Size(28, 24)
        '
        'chkApplyToAll
        '
        Me.chkApplyToAll.Location = New System.Drawing.Point(12, 148)
        Me.chkApplyToAll.Name = "chkApplyToAll"
        Me.chkApplyToAll.Size = New System.Drawing.Size(396, 20)
        Me.chkApplyToAll.Text = "Appliquer le même format à tous les sauts de section"
        Me.chkApplyToAll.UseVisualStyleBackColor = True
        '
        'rtbPreview
        '
        Me.rtbPreview.ReadOnly = True
        Me.rtbPreview.TabStop = False
        Me.rtbPreview.Location = New System.Drawing.Point(12, 176)
        Me.rtbPreview.Name = "rtbPreview"
        Me.rtbPreview.Size = New System.Drawing.Size(396, 70)
        Me.rtbPreview.Text = ""
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(222, 258)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 28)
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(318, 258)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.Text = "Annuler"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'dlgColor
        '
        '
        'frmPageBreakSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 300)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.rtbPreview)
        Me.Controls.Add(Me.chkApplyToAll)
        Me.Controls.Add(Me.pnlTextColor)
        Me.Controls.Add(Me.btnTextColor)
        Me.Controls.Add(Me.grpLength)
        Me.Controls.Add(Me.grpLabelLocation)
        Me.Controls.Add(Me.txtBreakText)
        Me.Controls.Add(Me.lblText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPageBreakSetup"
        Me.Text = "Options de saut de page"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtBreakText As System.Windows.Forms.TextBox
    Friend WithEvents grpLabelLocation As System.Windows.Forms.GroupBox
    Friend WithEvents rdLabelLeft As System.Windows.Forms.RadioButton
    Friend WithEvents rdLabelCenter As System.Windows.Forms.RadioButton
    Friend WithEvents rdLabelRight As System.Windows.Forms.RadioButton
    Friend WithEvents grpLength As System.Windows.Forms.GroupBox
    Friend WithEvents rdShort As System.Windows.Forms.RadioButton
    Friend WithEvents rdLong As System.Windows.Forms.RadioButton
    Friend WithEvents btnTextColor As System.Windows.Forms.Button
    Friend WithEvents pnlTextColor As System.Windows.Forms.Panel
    Friend WithEvents chkApplyToAll As System.Windows.Forms.CheckBox
    Friend WithEvents rtbPreview As System.Windows.Forms.RichTextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
End Class
