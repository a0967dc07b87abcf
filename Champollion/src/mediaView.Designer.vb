<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mediaView
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then components.Dispose()
                If displayedImage IsNot Nothing Then displayedImage.Dispose()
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
        Me.pnlView = New Champollion.clsPanelNoScroll()
        Me.hScrView = New System.Windows.Forms.HScrollBar()
        Me.vScrView = New System.Windows.Forms.VScrollBar()
        Me.SuspendLayout()
        '
        'pnlView
        '
        Me.pnlView.Location = New System.Drawing.Point(0, 0)
        Me.pnlView.Name = "pnlView"
        Me.pnlView.Size = New System.Drawing.Size(150, 150)
        Me.pnlView.TabIndex = 0
        '
        'hScrView
        '
        Me.hScrView.Location = New System.Drawing.Point(0, 133)
        Me.hScrView.Name = "hScrView"
        Me.hScrView.Size = New System.Drawing.Size(133, 17)
        Me.hScrView.TabIndex = 1
        Me.hScrView.Visible = False
        '
        'vScrView
        '
        Me.vScrView.Location = New System.Drawing.Point(133, 0)
        Me.vScrView.Name = "vScrView"
        Me.vScrView.Size = New System.Drawing.Size(17, 133)
        Me.vScrView.TabIndex = 2
        Me.vScrView.Visible = False
        '
        'mediaView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.vScrView)
        Me.Controls.Add(Me.hScrView)
        Me.Controls.Add(Me.pnlView)
        Me.Name = "mediaView"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlView As Champollion.clsPanelNoScroll
    Friend WithEvents hScrView As System.Windows.Forms.HScrollBar
    Friend WithEvents vScrView As System.Windows.Forms.VScrollBar

End Class
