<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoPageBreakSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoPageBreakSettings))
        Me.lblNumbering = New System.Windows.Forms.Label()
        Me.cmbNumbering = New System.Windows.Forms.ComboBox()
        Me.lblTimeStamp = New System.Windows.Forms.Label()
        Me.cmbTimeStamp = New System.Windows.Forms.ComboBox()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.cmbFileName = New System.Windows.Forms.ComboBox()
        Me.lblSeparator = New System.Windows.Forms.Label()
        Me.txtSeparator = New System.Windows.Forms.TextBox()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblNumbering
        '
        Me.lblNumbering.Location = New System.Drawing.Point(12, 15)
        Me.lblNumbering.Name = "lblNumbering"
        Me.lblNumbering.Size = New System.Drawing.Size(130, 16)
        Me.lblNumbering.Text = "Numérotation"
        '
        'cmbNumbering
        '
        Me.cmbNumbering.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumbering.Location = New System.Drawing.Point(148, 12)
        Me.cmbNumbering.Name = "cmbNumbering"
        Me.cmbNumbering.Size = New System.Drawing.Size(260, 21)
        '
        'lblTimeStamp
        '
        Me.lblTimeStamp.Location = New System.Drawing.Point(12, 42)
        Me.lblTimeStamp.Name = "lblTimeStamp"
        Me.lblTimeStamp.Size = New System.Drawing.Size(130, 16)
        Me.lblTimeStamp.Text = "Horodatage"
        '
        'cmbTimeStamp
        '
        Me.cmbTimeStamp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTimeStamp.Location = New System.Drawing.Point(148, 39)
        Me.cmbTimeStamp.Name = "cmbTimeStamp"
        Me.cmbTimeStamp.Size = New System.Drawing.Size(260, 21)
        '
        'lblFileName
        '
        Me.lblFileName.Location = New System.Drawing.Point(12, 69)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(130, 16)
        Me.lblFileName.Text = "Nom de fichier"
        '
        'cmbFileName
        '
        Me.cmbFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFileName.Location = New System.Drawing.Point(148, 66)
        Me.cmbFileName.Name = "cmbFileName"
        Me.cmbFileName.Size = New System.Drawing.Size(260, 21)
        '
        'lblSeparator
        '
        Me.lblSeparator.Location = New System.Drawing.Point(12, 96)
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(130, 16)
        Me.lblSeparator.Text = "Séparateur"
        '
        'txtSeparator
        '
        Me.txtSeparator.Location = New System.Drawing.Point(148, 93)
        Me.txtSeparator.Name = "txtSeparator"
        Me.txtSeparator.Size = New System.Drawing.Size(60, 20)
        Me.txtSeparator.Text = " - "
        '
        'lblPreview
        '
        Me.lblPreview.AutoEllipsis = True
        Me.lblPreview.Location = New System.Drawing.Point(12, 124)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(396, 16)
        Me.lblPreview.Text = ""
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(222, 150)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 28)
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(318, 150)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.Text = "Annuler"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmAutoPageBreakSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 190)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblPreview)
        Me.Controls.Add(Me.txtSeparator)
        Me.Controls.Add(Me.lblSeparator)
        Me.Controls.Add(Me.cmbFileName)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.cmbTimeStamp)
        Me.Controls.Add(Me.lblTimeStamp)
        Me.Controls.Add(Me.cmbNumbering)
        Me.Controls.Add(Me.lblNumbering)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAutoPageBreakSettings"
        Me.Text = "Options de saut de page"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNumbering As System.Windows.Forms.Label
    Friend WithEvents cmbNumbering As System.Windows.Forms.ComboBox
    Friend WithEvents lblTimeStamp As System.Windows.Forms.Label
    Friend WithEvents cmbTimeStamp As System.Windows.Forms.ComboBox
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents cmbFileName As System.Windows.Forms.ComboBox
    Friend WithEvents lblSeparator As System.Windows.Forms.Label
    Friend WithEvents txtSeparator As System.Windows.Forms.TextBox
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
