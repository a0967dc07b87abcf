<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOnlineHelp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOnlineHelp))
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnExternalReader = New System.Windows.Forms.Button()
        Me.btnAgree = New System.Windows.Forms.Button()
        Me.btnDisagree = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(400, 40)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "Veuillez lire attentivement ce document"
        '
        'btnExternalReader
        '
        Me.btnExternalReader.Image = My.Resources.Resources.grp_PDFDocument
        Me.btnExternalReader.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExternalReader.Location = New System.Drawing.Point(12, 58)
        Me.btnExternalReader.Name = "btnExternalReader"
        Me.btnExternalReader.Size = New System.Drawing.Size(400, 40)
        Me.btnExternalReader.TabIndex = 1
        Me.btnExternalReader.Text = "Ouvrir dans un lecteur externe"
        Me.btnExternalReader.UseVisualStyleBackColor = True
        '
        'btnAgree
        '
        Me.btnAgree.Location = New System.Drawing.Point(12, 110)
        Me.btnAgree.Name = "btnAgree"
        Me.btnAgree.Size = New System.Drawing.Size(195, 32)
        Me.btnAgree.TabIndex = 2
        Me.btnAgree.Text = "J'accepte"
        Me.btnAgree.UseVisualStyleBackColor = True
        '
        'btnDisagree
        '
        Me.btnDisagree.Location = New System.Drawing.Point(217, 110)
        Me.btnDisagree.Name = "btnDisagree"
        Me.btnDisagree.Size = New System.Drawing.Size(195, 32)
        Me.btnDisagree.TabIndex = 3
        Me.btnDisagree.Text = "Je n'accepte pas"
        Me.btnDisagree.UseVisualStyleBackColor = True
        '
        'frmOnlineHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 154)
        Me.Controls.Add(Me.btnDisagree)
        Me.Controls.Add(Me.btnAgree)
        Me.Controls.Add(Me.btnExternalReader)
        Me.Controls.Add(Me.lblInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOnlineHelp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CLUF"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnExternalReader As System.Windows.Forms.Button
    Friend WithEvents btnAgree As System.Windows.Forms.Button
    Friend WithEvents btnDisagree As System.Windows.Forms.Button
End Class
