<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrFolders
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
        Me.trvFolders = New System.Windows.Forms.TreeView()
        Me.bgwFoldersUpdate = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'trvFolders
        '
        Me.trvFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvFolders.HideSelection = False
        Me.trvFolders.Location = New System.Drawing.Point(0, 0)
        Me.trvFolders.Name = "trvFolders"
        Me.trvFolders.Size = New System.Drawing.Size(221, 421)
        Me.trvFolders.TabIndex = 0
        '
        'bgwFoldersUpdate
        '
        Me.bgwFoldersUpdate.WorkerReportsProgress = True
        Me.bgwFoldersUpdate.WorkerSupportsCancellation = True
        '
        'usrFolders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.trvFolders)
        Me.Name = "usrFolders"
        Me.Size = New System.Drawing.Size(221, 421)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents trvFolders As System.Windows.Forms.TreeView
    Friend WithEvents bgwFoldersUpdate As System.ComponentModel.BackgroundWorker

End Class
