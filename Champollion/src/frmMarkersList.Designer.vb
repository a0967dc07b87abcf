<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarkersList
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
        Me.lvMarkers = New System.Windows.Forms.ListView()
        Me.colMedia = New System.Windows.Forms.ColumnHeader()
        Me.colText = New System.Windows.Forms.ColumnHeader()
        Me.colPosition = New System.Windows.Forms.ColumnHeader()
        Me.colLinkedTo = New System.Windows.Forms.ColumnHeader()
        Me.colType = New System.Windows.Forms.ColumnHeader()
        Me.colBackup = New System.Windows.Forms.ColumnHeader()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvMarkers
        '
        Me.lvMarkers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colMedia, Me.colText, Me.colPosition, Me.colLinkedTo, Me.colType, Me.colBackup})
        Me.lvMarkers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvMarkers.FullRowSelect = True
        Me.lvMarkers.GridLines = True
        Me.lvMarkers.HideSelection = False
        Me.lvMarkers.Location = New System.Drawing.Point(0, 0)
        Me.lvMarkers.Name = "lvMarkers"
        Me.lvMarkers.Size = New System.Drawing.Size(784, 425)
        Me.lvMarkers.TabIndex = 0
        Me.lvMarkers.UseCompatibleStateImageBehavior = False
        Me.lvMarkers.View = System.Windows.Forms.View.Details
        '
        'colMedia
        '
        Me.colMedia.Text = "Nom de l'image"
        Me.colMedia.Width = 220
        '
        'colText
        '
        Me.colText.Text = "Annotations"
        Me.colText.Width = 160
        '
        'colPosition
        '
        Me.colPosition.Text = "X, Y"
        Me.colPosition.Width = 80
        '
        'colLinkedTo
        '
        Me.colLinkedTo.Text = "Transcription"
        Me.colLinkedTo.Width = 180
        '
        'colType
        '
        Me.colType.Text = "type"
        Me.colType.Width = 80
        '
        'colBackup
        '
        Me.colBackup.Text = "Rest."
        Me.colBackup.Width = 40
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.lblCount)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 425)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(784, 36)
        Me.pnlBottom.TabIndex = 1
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(8, 12)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(0, 13)
        Me.lblCount.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(676, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 26)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Fermer"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmMarkersList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.lvMarkers)
        Me.Controls.Add(Me.pnlBottom)
        Me.MinimizeBox = False
        Me.Name = "frmMarkersList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Repères"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvMarkers As System.Windows.Forms.ListView
    Friend WithEvents colMedia As System.Windows.Forms.ColumnHeader
    Friend WithEvents colText As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPosition As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLinkedTo As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBackup As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
