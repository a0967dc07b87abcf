<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarkersReLink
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMarkersReLink))
        Me.lvMarkerSets = New System.Windows.Forms.ListView()
        Me.clnFormerImage = New System.Windows.Forms.ColumnHeader()
        Me.clnMarkersCount = New System.Windows.Forms.ColumnHeader()
        Me.clnTranscriptions = New System.Windows.Forms.ColumnHeader()
        Me.btnLink = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dlgFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'lvMarkerSets
        '
        Me.lvMarkerSets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvMarkerSets.FullRowSelect = True
        Me.lvMarkerSets.HideSelection = False
        Me.lvMarkerSets.MultiSelect = False
        Me.lvMarkerSets.UseCompatibleStateImageBehavior = False
        Me.lvMarkerSets.View = System.Windows.Forms.View.Details
        Me.lvMarkerSets.Location = New System.Drawing.Point(12, 12)
        Me.lvMarkerSets.Name = "lvMarkerSets"
        Me.lvMarkerSets.Size = New System.Drawing.Size(616, 298)
        Me.lvMarkerSets.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnFormerImage, Me.clnMarkersCount, Me.clnTranscriptions})
        '
        'clnFormerImage
        '
        Me.clnFormerImage.Width = 260
        Me.clnFormerImage.Text = "Image précédemment attribuée"
        '
        'clnMarkersCount
        '
        Me.clnMarkersCount.Width = 90
        Me.clnMarkersCount.Text = "Nbre de marqueurs"
        '
        'clnTranscriptions
        '
        Me.clnTranscriptions.Width = 240
        Me.clnTranscriptions.Text = "Transcription(s) liée(s)"
        '
        'btnLink
        '
        Me.btnLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLink.Image = My.Resources.Resources.grp_textimage_add
        Me.btnLink.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLink.Location = New System.Drawing.Point(12, 320)
        Me.btnLink.Name = "btnLink"
        Me.btnLink.Size = New System.Drawing.Size(220, 28)
        Me.btnLink.Text = "Lier les marqueurs à cette image"
        Me.btnLink.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Image = My.Resources.Resources.grp_textimage_delete
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(238, 320)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(240, 28)
        Me.btnDelete.Text = "Supprimer définitivement ces marqueurs"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(538, 320)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 28)
        Me.btnClose.Text = "Fermer"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'dlgFolders
        '
        '
        'frmMarkersReLink
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 360)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnLink)
        Me.Controls.Add(Me.lvMarkerSets)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMarkersReLink"
        Me.Text = "Lier des marqueurs à une image"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvMarkerSets As System.Windows.Forms.ListView
    Friend WithEvents clnFormerImage As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnMarkersCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnTranscriptions As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnLink As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dlgFolders As System.Windows.Forms.FolderBrowserDialog
End Class
