<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSprite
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
        Me.rtbLabel = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'rtbLabel
        '
        Me.rtbLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbLabel.Location = New System.Drawing.Point(4, 4)
        Me.rtbLabel.Name = "rtbLabel"
        Me.rtbLabel.ReadOnly = True
        Me.rtbLabel.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbLabel.Size = New System.Drawing.Size(92, 22)
        Me.rtbLabel.TabIndex = 0
        Me.rtbLabel.TabStop = False
        Me.rtbLabel.Visible = False
        '
        'frmSprite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Magenta
        Me.ClientSize = New System.Drawing.Size(100, 30)
        Me.Controls.Add(Me.rtbLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSprite"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtbLabel As System.Windows.Forms.RichTextBox

End Class
