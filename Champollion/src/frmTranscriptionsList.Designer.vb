<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTranscriptionsList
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
        Me.lblTranscriptionCount = New System.Windows.Forms.Label()
        Me.lstTranscriptions = New System.Windows.Forms.ListBox()
        Me.lblChooseHelp = New System.Windows.Forms.Label()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTranscriptionCount
        '
        Me.lblTranscriptionCount.Location = New System.Drawing.Point(12, 9)
        Me.lblTranscriptionCount.Name = "lblTranscriptionCount"
        Me.lblTranscriptionCount.Size = New System.Drawing.Size(520, 20)
        Me.lblTranscriptionCount.TabIndex = 0
        Me.lblTranscriptionCount.Text = "Il existe 2 transcriptions pouvant correspondre à la présente image."
        '
        'lstTranscriptions
        '
        Me.lstTranscriptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTranscriptions.FormattingEnabled = True
        Me.lstTranscriptions.HorizontalScrollbar = True
        Me.lstTranscriptions.Location = New System.Drawing.Point(12, 32)
        Me.lstTranscriptions.Name = "lstTranscriptions"
        Me.lstTranscriptions.Size = New System.Drawing.Size(520, 147)
        Me.lstTranscriptions.TabIndex = 1
        '
        'lblChooseHelp
        '
        Me.lblChooseHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChooseHelp.Location = New System.Drawing.Point(12, 186)
        Me.lblChooseHelp.Name = "lblChooseHelp"
        Me.lblChooseHelp.Size = New System.Drawing.Size(520, 20)
        Me.lblChooseHelp.TabIndex = 2
        Me.lblChooseHelp.Text = "Sélectionnez celle que vous souhaitez charger, puis appuyez sur le bouton Charger"
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.Image = Global.Champollion.My.Resources.Resources.grp_document_new
        Me.btnLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad.Location = New System.Drawing.Point(326, 212)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(100, 30)
        Me.btnLoad.TabIndex = 3
        Me.btnLoad.Text = "Charger"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(432, 212)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Annuler"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmTranscriptionsList
        '
        Me.AcceptButton = Me.btnLoad
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(544, 254)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.lblChooseHelp)
        Me.Controls.Add(Me.lstTranscriptions)
        Me.Controls.Add(Me.lblTranscriptionCount)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "frmTranscriptionsList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Liste de transcriptions disponibles"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTranscriptionCount As System.Windows.Forms.Label
    Friend WithEvents lstTranscriptions As System.Windows.Forms.ListBox
    Friend WithEvents lblChooseHelp As System.Windows.Forms.Label
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
