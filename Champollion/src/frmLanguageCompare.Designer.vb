<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLanguageCompare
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLanguageCompare))
        Me.lblFirst = New System.Windows.Forms.Label()
        Me.lblSecond = New System.Windows.Forms.Label()
        Me.pnlName = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.rdName1 = New System.Windows.Forms.RadioButton()
        Me.rdName2 = New System.Windows.Forms.RadioButton()
        Me.pnlCode = New System.Windows.Forms.Panel()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.rdCode1 = New System.Windows.Forms.RadioButton()
        Me.rdCode2 = New System.Windows.Forms.RadioButton()
        Me.pnlFamily = New System.Windows.Forms.Panel()
        Me.lblFamily = New System.Windows.Forms.Label()
        Me.rdFamily1 = New System.Windows.Forms.RadioButton()
        Me.rdFamily2 = New System.Windows.Forms.RadioButton()
        Me.pnlLife = New System.Windows.Forms.Panel()
        Me.lblLife = New System.Windows.Forms.Label()
        Me.rdLife1 = New System.Windows.Forms.RadioButton()
        Me.rdLife2 = New System.Windows.Forms.RadioButton()
        Me.pnlExtent = New System.Windows.Forms.Panel()
        Me.lblExtent = New System.Windows.Forms.Label()
        Me.rdExtent1 = New System.Windows.Forms.RadioButton()
        Me.rdExtent2 = New System.Windows.Forms.RadioButton()
        Me.pnlNotes = New System.Windows.Forms.Panel()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.rdNotes1 = New System.Windows.Forms.RadioButton()
        Me.rdNotes2 = New System.Windows.Forms.RadioButton()
        Me.rtbNotes1 = New System.Windows.Forms.RichTextBox()
        Me.rtbNotes2 = New System.Windows.Forms.RichTextBox()
        Me.btnMerge = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFirst
        '
        Me.lblFirst.Location = New System.Drawing.Point(120, 12)
        Me.lblFirst.Name = "lblFirst"
        Me.lblFirst.Size = New System.Drawing.Size(250, 16)
        Me.lblFirst.Text = "Langue 1"
        '
        'lblSecond
        '
        Me.lblSecond.Location = New System.Drawing.Point(380, 12)
        Me.lblSecond.Name = "lblSecond"
        Me.lblSecond.Size = New System.Drawing.Size(250, 16)
        Me.lblSecond.Text = "Langue 2"
        '
        'pnlName
        '
        Me.pnlName.Location = New System.Drawing.Point(8, 34)
        Me.pnlName.Name = "pnlName"
        Me.pnlName.Size = New System.Drawing.Size(624, 28)
        Me.pnlName.Controls.Add(Me.lblName)
        Me.pnlName.Controls.Add(Me.rdName1)
        Me.pnlName.Controls.Add(Me.rdName2)
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(4, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(104, 16)
        Me.lblName.Text = "Nom"
        '
        'rdName1
        '
        Me.rdName1.Checked = True
        Me.rdName1.AutoEllipsis = True
        Me.rdName1.Location = New System.Drawing.Point(112, 4)
        Me.rdName1.Name = "rdName1"
        Me.rdName1.Size = New System.Drawing.Size(250, 20)
        Me.rdName1.UseVisualStyleBackColor = True
        '
        'rdName2
        '
        Me.rdName2.AutoEllipsis = True
        Me.rdName2.Location = New System.Drawing.Point(372, 4)
        Me.rdName2.Name = "rdName2"
        Me.rdName2.Size = New System.Drawing.Size(250, 20)
        Me.rdName2.UseVisualStyleBackColor = True
        '
        'pnlCode
        '
        Me.pnlCode.Location = New System.Drawing.Point(8, 64)
        Me.pnlCode.Name = "pnlCode"
        Me.pnlCode.Size = New System.Drawing.Size(624, 28)
        Me.pnlCode.Controls.Add(Me.lblCode)
        Me.pnlCode.Controls.Add(Me.rdCode1)
        Me.pnlCode.Controls.Add(Me.rdCode2)
        '
        'lblCode
        '
        Me.lblCode.Location = New System.Drawing.Point(4, 6)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(104, 16)
        Me.lblCode.Text = "Code"
        '
        'rdCode1
        '
        Me.rdCode1.Checked = True
        Me.rdCode1.AutoEllipsis = True
        Me.rdCode1.Location = New System.Drawing.Point(112, 4)
        Me.rdCode1.Name = "rdCode1"
        Me.rdCode1.Size = New System.Drawing.Size(250, 20)
        Me.rdCode1.UseVisualStyleBackColor = True
        '
        'rdCode2
        '
        Me.rdCode2.AutoEllipsis = True
        Me.rdCode2.Location = New System.Drawing.Point(372, 4)
        Me.rdCode2.Name = "rdCode2"
        Me.rdCode2.Size = New System.Drawing.Size(250, 20)
        Me.rdCode2.UseVisualStyleBackColor = True
        '
        'pnlFamily
        '
        Me.pnlFamily.Location = New System.Drawing.Point(8, 94)
        Me.pnlFamily.Name = "pnlFamily"
        Me.pnlFamily.Size = New System.Drawing.Size(624, 28)
        Me.pnlFamily.Controls.Add(Me.lblFamily)
        Me.pnlFamily.Controls.Add(Me.rdFamily1)
        Me.pnlFamily.Controls.Add(Me.rdFamily2)
        '
        'lblFamily
        '
        Me.lblFamily.Location = New System.Drawing.Point(4, 6)
        Me.lblFamily.Name = "lblFamily"
        Me.lblFamily.Size = New System.Drawing.Size(104, 16)
        Me.lblFamily.Text = "Famille"
        '
        'rdFamily1
        '
        Me.rdFamily1.Checked = True
        Me.rdFamily1.AutoEllipsis = True
        Me.rdFamily1.Location = New System.Drawing.Point(112, 4)
        Me.rdFamily1.Name = "rdFamily1"
        Me.rdFamily1.Size = New System.Drawing.Size(250, 20)
        Me.rdFamily1.UseVisualStyleBackColor = True
        '
        'rdFamily2
        '
        Me.rdFamily2.AutoEllipsis = True
        Me.rdFamily2.Location = New System.Drawing.Point(372, 4)
        Me.rdFamily2.Name = "rdFamily2"
        Me.rdFamily2.Size = New System.Drawing.Size(250, 20)
        Me.rdFamily2.UseVisualStyleBackColor = True
        '
        'pnlLife
        '
        Me.pnlLife.Location = New System.Drawing.Point(8, 124)
        Me.pnlLife.Name = "pnlLife"
        Me.pnlLife.Size = New System.Drawing.Size(624, 28)
        Me.pnlLife.Controls.Add(Me.lblLife)
        Me.pnlLife.Controls.Add(Me.rdLife1)
        Me.pnlLife.Controls.Add(Me.rdLife2)
        '
        'lblLife
        '
        Me.lblLife.Location = New System.Drawing.Point(4, 6)
        Me.lblLife.Name = "lblLife"
        Me.lblLife.Size = New System.Drawing.Size(104, 16)
        Me.lblLife.Text = "Vie"
        '
        'rdLife1
        '
        Me.rdLife1.Checked = True
        Me.rdLife1.AutoEllipsis = True
        Me.rdLife1.Location = New System.Drawing.Point(112, 4)
        Me.rdLife1.Name = "rdLife1"
        Me.rdLife1.Size = New System.Drawing.Size(250, 20)
        Me.rdLife1.UseVisualStyleBackColor = True
        '
        'rdLife2
        '
        Me.rdLife2.AutoEllipsis = True
        Me.rdLife2.Location = New System.Drawing.Point(372, 4)
        Me.rdLife2.Name = "rdLife2"
        Me.rdLife2.Size = New System.Drawing.Size(250, 20)
        Me.rdLife2.UseVisualStyleBackColor = True
        '
        'pnlExtent
        '
        Me.pnlExtent.Location = New System.Drawing.Point(8, 154)
        Me.pnlExtent.Name = "pnlExtent"
        Me.pnlExtent.Size = New System.Drawing.Size(624, 28)
        Me.pnlExtent.Controls.Add(Me.lblExtent)
        Me.pnlExtent.Controls.Add(Me.rdExtent1)
        Me.pnlExtent.Controls.Add(Me.rdExtent2)
        '
        'lblExtent
        '
        Me.lblExtent.Location = New System.Drawing.Point(4, 6)
        Me.lblExtent.Name = "lblExtent"
        Me.lblExtent.Size = New System.Drawing.Size(104, 16)
        Me.lblExtent.Text = "Étendue"
        '
        'rdExtent1
        '
        Me.rdExtent1.Checked = True
        Me.rdExtent1.AutoEllipsis = True
        Me.rdExtent1.Location = New System.Drawing.Point(112, 4)
        Me.rdExtent1.Name = "rdExtent1"
        Me.rdExtent1.Size = New System.Drawing.Size(250, 20)
        Me.rdExtent1.UseVisualStyleBackColor = True
        '
        'rdExtent2
        '
        Me.rdExtent2.AutoEllipsis = True
        Me.rdExtent2.Location = New System.Drawing.Point(372, 4)
        Me.rdExtent2.Name = "rdExtent2"
        Me.rdExtent2.Size = New System.Drawing.Size(250, 20)
        Me.rdExtent2.UseVisualStyleBackColor = True
        '
        'pnlNotes
        '
        Me.pnlNotes.Location = New System.Drawing.Point(8, 184)
        Me.pnlNotes.Name = "pnlNotes"
        Me.pnlNotes.Size = New System.Drawing.Size(624, 160)
        Me.pnlNotes.Controls.Add(Me.lblNotes)
        Me.pnlNotes.Controls.Add(Me.rdNotes1)
        Me.pnlNotes.Controls.Add(Me.rdNotes2)
        Me.pnlNotes.Controls.Add(Me.rtbNotes1)
        Me.pnlNotes.Controls.Add(Me.rtbNotes2)
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(4, 6)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(104, 16)
        Me.lblNotes.Text = "Notes"
        '
        'rdNotes1
        '
        Me.rdNotes1.Checked = True
        Me.rdNotes1.Location = New System.Drawing.Point(112, 4)
        Me.rdNotes1.Name = "rdNotes1"
        Me.rdNotes1.Size = New System.Drawing.Size(250, 20)
        Me.rdNotes1.Text = "1"
        Me.rdNotes1.UseVisualStyleBackColor = True
        '
        'rdNotes2
        '
        Me.rdNotes2.Location = New System.Drawing.Point(372, 4)
        Me.rdNotes2.Name = "rdNotes2"
        Me.rdNotes2.Size = New System.Drawing.Size(250, 20)
        Me.rdNotes2.Text = "2"
        Me.rdNotes2.UseVisualStyleBackColor = True
        '
        'rtbNotes1
        '
        Me.rtbNotes1.ReadOnly = True
        Me.rtbNotes1.Location = New System.Drawing.Point(112, 28)
        Me.rtbNotes1.Name = "rtbNotes1"
        Me.rtbNotes1.Size = New System.Drawing.Size(250, 128)
        Me.rtbNotes1.Text = ""
        '
        'rtbNotes2
        '
        Me.rtbNotes2.ReadOnly = True
        Me.rtbNotes2.Location = New System.Drawing.Point(372, 28)
        Me.rtbNotes2.Name = "rtbNotes2"
        Me.rtbNotes2.Size = New System.Drawing.Size(250, 128)
        Me.rtbNotes2.Text = ""
        '
        'btnMerge
        '
        Me.btnMerge.Image = My.Resources.Resources.grp_language_compare
        Me.btnMerge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMerge.Location = New System.Drawing.Point(312, 354)
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.Size = New System.Drawing.Size(200, 28)
        Me.btnMerge.Text = "Fusionner les deux langues"
        Me.btnMerge.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(518, 354)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(114, 28)
        Me.btnCancel.Text = "Annuler les modifications"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmLanguageCompare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 392)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnMerge)
        Me.Controls.Add(Me.pnlNotes)
        Me.Controls.Add(Me.pnlExtent)
        Me.Controls.Add(Me.pnlLife)
        Me.Controls.Add(Me.pnlFamily)
        Me.Controls.Add(Me.pnlCode)
        Me.Controls.Add(Me.pnlName)
        Me.Controls.Add(Me.lblSecond)
        Me.Controls.Add(Me.lblFirst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLanguageCompare"
        Me.Text = "Comparaison de langues"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFirst As System.Windows.Forms.Label
    Friend WithEvents lblSecond As System.Windows.Forms.Label
    Friend WithEvents pnlName As System.Windows.Forms.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents rdName1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdName2 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlCode As System.Windows.Forms.Panel
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents rdCode1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdCode2 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlFamily As System.Windows.Forms.Panel
    Friend WithEvents lblFamily As System.Windows.Forms.Label
    Friend WithEvents rdFamily1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdFamily2 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlLife As System.Windows.Forms.Panel
    Friend WithEvents lblLife As System.Windows.Forms.Label
    Friend WithEvents rdLife1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdLife2 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlExtent As System.Windows.Forms.Panel
    Friend WithEvents lblExtent As System.Windows.Forms.Label
    Friend WithEvents rdExtent1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdExtent2 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlNotes As System.Windows.Forms.Panel
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents rdNotes1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdNotes2 As System.Windows.Forms.RadioButton
    Friend WithEvents rtbNotes1 As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbNotes2 As System.Windows.Forms.RichTextBox
    Friend WithEvents btnMerge As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
