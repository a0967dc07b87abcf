<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrContrastZones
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
        Me.pnlZones = New System.Windows.Forms.Panel()
        Me.hScrZones = New System.Windows.Forms.HScrollBar()
        Me.vScrZones = New System.Windows.Forms.VScrollBar()
        Me.SuspendLayout()
        '
        'pnlZones
        '
        Me.pnlZones.BackColor = System.Drawing.Color.Black
        Me.pnlZones.Location = New System.Drawing.Point(0, 0)
        Me.pnlZones.Name = "pnlZones"
        Me.pnlZones.Size = New System.Drawing.Size(239, 239)
        Me.pnlZones.TabIndex = 0
        '
        'hScrZones
        '
        Me.hScrZones.LargeChange = 1
        Me.hScrZones.Location = New System.Drawing.Point(0, 239)
        Me.hScrZones.Maximum = 16
        Me.hScrZones.Minimum = 1
        Me.hScrZones.Name = "hScrZones"
        Me.hScrZones.Size = New System.Drawing.Size(239, 17)
        Me.hScrZones.TabIndex = 1
        Me.hScrZones.Value = 1
        '
        'vScrZones
        '
        Me.vScrZones.LargeChange = 1
        Me.vScrZones.Location = New System.Drawing.Point(239, 0)
        Me.vScrZones.Maximum = 16
        Me.vScrZones.Minimum = 1
        Me.vScrZones.Name = "vScrZones"
        Me.vScrZones.Size = New System.Drawing.Size(17, 239)
        Me.vScrZones.TabIndex = 2
        Me.vScrZones.Value = 1
        '
        'usrContrastZones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.vScrZones)
        Me.Controls.Add(Me.hScrZones)
        Me.Controls.Add(Me.pnlZones)
        Me.Name = "usrContrastZones"
        Me.Size = New System.Drawing.Size(256, 256)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlZones As System.Windows.Forms.Panel
    Friend WithEvents hScrZones As System.Windows.Forms.HScrollBar
    Friend WithEvents vScrZones As System.Windows.Forms.VScrollBar

End Class
