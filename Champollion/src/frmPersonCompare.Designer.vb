<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonCompare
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonCompare))
        Me.lvFields = New System.Windows.Forms.ListView()
        Me.clnField = New System.Windows.Forms.ColumnHeader()
        Me.clnFirst = New System.Windows.Forms.ColumnHeader()
        Me.clnSecond = New System.Windows.Forms.ColumnHeader()
        Me.btnMerge = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvFields
        '
        Me.lvFields.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvFields.CheckBoxes = True
        Me.lvFields.FullRowSelect = True
        Me.lvFields.UseCompatibleStateImageBehavior = False
        Me.lvFields.View = System.Windows.Forms.View.Details
        Me.lvFields.Location = New System.Drawing.Point(12, 12)
        Me.lvFields.Name = "lvFields"
        Me.lvFields.Size = New System.Drawing.Size(576, 358)
        Me.lvFields.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnField, Me.clnFirst, Me.clnSecond})
        '
        'clnField
        '
        Me.clnField.Width = 150
        Me.clnField.Text = "Champs"
        '
        'clnFirst
        '
        Me.clnFirst.Width = 200
        Me.clnFirst.Text = "Première personne"
        '
        'clnSecond
        '
        Me.clnSecond.Width = 200
        Me.clnSecond.Text = "Seconde personne"
        '
        'btnMerge
        '
        Me.btnMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMerge.Location = New System.Drawing.Point(352, 380)
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.Size = New System.Drawing.Size(140, 28)
        Me.btnMerge.Text = "Fusionner les deux"
        Me.btnMerge.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(498, 380)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 28)
        Me.btnClose.Text = "Fermer"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmPersonCompare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMerge)
        Me.Controls.Add(Me.lvFields)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPersonCompare"
        Me.Text = "Comparaison de deux personnes"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvFields As System.Windows.Forms.ListView
    Friend WithEvents clnField As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnFirst As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnSecond As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnMerge As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
