<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlaceDoublons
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlaceDoublons))
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lvDoublons = New System.Windows.Forms.ListView()
        Me.clnNewPlace = New System.Windows.Forms.ColumnHeader()
        Me.clnExistingPlace = New System.Windows.Forms.ColumnHeader()
        Me.clnDistance = New System.Windows.Forms.ColumnHeader()
        Me.btnErase = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(576, 16)
        Me.lblInfo.Text = "Lieux en double trouvés"
        '
        'lvDoublons
        '
        Me.lvDoublons.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvDoublons.FullRowSelect = True
        Me.lvDoublons.HideSelection = False
        Me.lvDoublons.UseCompatibleStateImageBehavior = False
        Me.lvDoublons.View = System.Windows.Forms.View.Details
        Me.lvDoublons.Location = New System.Drawing.Point(12, 34)
        Me.lvDoublons.Name = "lvDoublons"
        Me.lvDoublons.Size = New System.Drawing.Size(576, 246)
        Me.lvDoublons.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnNewPlace, Me.clnExistingPlace, Me.clnDistance})
        '
        'clnNewPlace
        '
        Me.clnNewPlace.Width = 220
        Me.clnNewPlace.Text = "Nouveau lieu"
        '
        'clnExistingPlace
        '
        Me.clnExistingPlace.Width = 220
        Me.clnExistingPlace.Text = "Lieu existant"
        '
        'clnDistance
        '
        Me.clnDistance.Width = 130
        Me.clnDistance.Text = "Distance"
        '
        'btnErase
        '
        Me.btnErase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnErase.Image = My.Resources.Resources.grp_earth_delete
        Me.btnErase.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnErase.Location = New System.Drawing.Point(352, 290)
        Me.btnErase.Name = "btnErase"
        Me.btnErase.Size = New System.Drawing.Size(140, 28)
        Me.btnErase.Text = "Effacer un lieu"
        Me.btnErase.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(498, 290)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 28)
        Me.btnClose.Text = "Fermer"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmPlaceDoublons
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 330)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnErase)
        Me.Controls.Add(Me.lvDoublons)
        Me.Controls.Add(Me.lblInfo)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPlaceDoublons"
        Me.Text = "Lieux en double"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lvDoublons As System.Windows.Forms.ListView
    Friend WithEvents clnNewPlace As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnExistingPlace As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnDistance As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnErase As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
