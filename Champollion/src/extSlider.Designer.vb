<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class extSlider
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.lblText = New System.Windows.Forms.Label()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.trbValue = New System.Windows.Forms.TrackBar()
        CType(Me.trbValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.Location = New System.Drawing.Point(52, 1)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(0, 13)
        Me.lblText.TabIndex = 0
        '
        'txtValue
        '
        Me.txtValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValue.Location = New System.Drawing.Point(2, 1)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(46, 13)
        Me.txtValue.TabIndex = 1
        Me.txtValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbValue
        '
        Me.trbValue.AutoSize = False
        Me.trbValue.Location = New System.Drawing.Point(0, 16)
        Me.trbValue.Name = "trbValue"
        Me.trbValue.Size = New System.Drawing.Size(150, 24)
        Me.trbValue.TabIndex = 2
        '
        'extSlider
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.trbValue)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblText)
        Me.Name = "extSlider"
        Me.Size = New System.Drawing.Size(150, 42)
        CType(Me.trbValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents trbValue As System.Windows.Forms.TrackBar

End Class
