<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQNote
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
        Me.tsNote = New System.Windows.Forms.ToolStrip()
        Me.rtbNote = New System.Windows.Forms.RichTextBox()
        Me.btnNoteSave = New System.Windows.Forms.ToolStripButton()
        Me.dlgNoteSave = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'tsNote
        '
        Me.tsNote.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNoteSave})
        Me.tsNote.Name = "tsNote"
        Me.tsNote.TabIndex = 0
        '
        'btnNoteSave
        '
        Me.btnNoteSave.Image = Global.Champollion.My.Resources.Resources.grp_save_as
        Me.btnNoteSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNoteSave.Name = "btnNoteSave"
        Me.btnNoteSave.Text = "Enregistrer la note sous..."
        '
        'dlgNoteSave
        '
        Me.dlgNoteSave.DefaultExt = "rtf"
        Me.dlgNoteSave.Filter = "Fichier RTF|*.rtf"
        '
        'rtbNote
        '
        Me.rtbNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbNote.Name = "rtbNote"
        Me.rtbNote.TabIndex = 1
        Me.rtbNote.Text = ""
        '
        'frmQNote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.rtbNote)
        Me.Controls.Add(Me.tsNote)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmQNote"
        Me.Text = "Prise de notes"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsNote As System.Windows.Forms.ToolStrip
    Friend WithEvents rtbNote As System.Windows.Forms.RichTextBox
    Friend WithEvents btnNoteSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents dlgNoteSave As System.Windows.Forms.SaveFileDialog
End Class
