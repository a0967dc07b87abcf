<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrPlace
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
        Me.txtNewTown = New System.Windows.Forms.TextBox()
        Me.lblNewTown = New System.Windows.Forms.Label()
        Me.txtNewSubdivision = New System.Windows.Forms.TextBox()
        Me.lblNewSubdivision = New System.Windows.Forms.Label()
        Me.txtNewZipCode = New System.Windows.Forms.TextBox()
        Me.lblNewZipCode = New System.Windows.Forms.Label()
        Me.txtNewDepartement = New System.Windows.Forms.TextBox()
        Me.lblNewDepartement = New System.Windows.Forms.Label()
        Me.txtNewRegion = New System.Windows.Forms.TextBox()
        Me.lblNewRegion = New System.Windows.Forms.Label()
        Me.txtNewCountry = New System.Windows.Forms.TextBox()
        Me.lblNewCountry = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblNewTown
        '
        Me.lblNewTown.Location = New System.Drawing.Point(6, 11)
        Me.lblNewTown.Name = "lblNewTown"
        Me.lblNewTown.Size = New System.Drawing.Size(110, 13)
        Me.lblNewTown.TabIndex = 0
        Me.lblNewTown.Text = "Commune"
        Me.lblNewTown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNewTown
        '
        Me.txtNewTown.Location = New System.Drawing.Point(122, 8)
        Me.txtNewTown.Name = "txtNewTown"
        Me.txtNewTown.Size = New System.Drawing.Size(350, 20)
        Me.txtNewTown.TabIndex = 1
        '
        'lblNewSubdivision
        '
        Me.lblNewSubdivision.Location = New System.Drawing.Point(6, 43)
        Me.lblNewSubdivision.Name = "lblNewSubdivision"
        Me.lblNewSubdivision.Size = New System.Drawing.Size(110, 13)
        Me.lblNewSubdivision.TabIndex = 2
        Me.lblNewSubdivision.Text = "Subdivision"
        Me.lblNewSubdivision.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNewSubdivision
        '
        Me.txtNewSubdivision.Location = New System.Drawing.Point(122, 40)
        Me.txtNewSubdivision.Name = "txtNewSubdivision"
        Me.txtNewSubdivision.Size = New System.Drawing.Size(350, 20)
        Me.txtNewSubdivision.TabIndex = 3
        '
        'lblNewZipCode
        '
        Me.lblNewZipCode.Location = New System.Drawing.Point(6, 75)
        Me.lblNewZipCode.Name = "lblNewZipCode"
        Me.lblNewZipCode.Size = New System.Drawing.Size(110, 13)
        Me.lblNewZipCode.TabIndex = 4
        Me.lblNewZipCode.Text = "Code postal"
        Me.lblNewZipCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNewZipCode
        '
        Me.txtNewZipCode.Location = New System.Drawing.Point(122, 72)
        Me.txtNewZipCode.Name = "txtNewZipCode"
        Me.txtNewZipCode.Size = New System.Drawing.Size(350, 20)
        Me.txtNewZipCode.TabIndex = 5
        '
        'lblNewDepartement
        '
        Me.lblNewDepartement.Location = New System.Drawing.Point(6, 107)
        Me.lblNewDepartement.Name = "lblNewDepartement"
        Me.lblNewDepartement.Size = New System.Drawing.Size(110, 13)
        Me.lblNewDepartement.TabIndex = 6
        Me.lblNewDepartement.Text = "Département"
        Me.lblNewDepartement.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNewDepartement
        '
        Me.txtNewDepartement.Location = New System.Drawing.Point(122, 104)
        Me.txtNewDepartement.Name = "txtNewDepartement"
        Me.txtNewDepartement.Size = New System.Drawing.Size(350, 20)
        Me.txtNewDepartement.TabIndex = 7
        '
        'lblNewRegion
        '
        Me.lblNewRegion.Location = New System.Drawing.Point(6, 139)
        Me.lblNewRegion.Name = "lblNewRegion"
        Me.lblNewRegion.Size = New System.Drawing.Size(110, 13)
        Me.lblNewRegion.TabIndex = 8
        Me.lblNewRegion.Text = "Région"
        Me.lblNewRegion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNewRegion
        '
        Me.txtNewRegion.Location = New System.Drawing.Point(122, 136)
        Me.txtNewRegion.Name = "txtNewRegion"
        Me.txtNewRegion.Size = New System.Drawing.Size(350, 20)
        Me.txtNewRegion.TabIndex = 9
        '
        'lblNewCountry
        '
        Me.lblNewCountry.Location = New System.Drawing.Point(6, 171)
        Me.lblNewCountry.Name = "lblNewCountry"
        Me.lblNewCountry.Size = New System.Drawing.Size(110, 13)
        Me.lblNewCountry.TabIndex = 10
        Me.lblNewCountry.Text = "Pays"
        Me.lblNewCountry.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNewCountry
        '
        Me.txtNewCountry.Location = New System.Drawing.Point(122, 168)
        Me.txtNewCountry.Name = "txtNewCountry"
        Me.txtNewCountry.Size = New System.Drawing.Size(350, 20)
        Me.txtNewCountry.TabIndex = 11
        '
        'usrPlace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtNewTown)
        Me.Controls.Add(Me.lblNewTown)
        Me.Controls.Add(Me.txtNewSubdivision)
        Me.Controls.Add(Me.lblNewSubdivision)
        Me.Controls.Add(Me.txtNewZipCode)
        Me.Controls.Add(Me.lblNewZipCode)
        Me.Controls.Add(Me.txtNewDepartement)
        Me.Controls.Add(Me.lblNewDepartement)
        Me.Controls.Add(Me.txtNewRegion)
        Me.Controls.Add(Me.lblNewRegion)
        Me.Controls.Add(Me.txtNewCountry)
        Me.Controls.Add(Me.lblNewCountry)
        Me.Name = "usrPlace"
        Me.Size = New System.Drawing.Size(484, 203)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNewTown As System.Windows.Forms.TextBox
    Friend WithEvents lblNewTown As System.Windows.Forms.Label
    Friend WithEvents txtNewSubdivision As System.Windows.Forms.TextBox
    Friend WithEvents lblNewSubdivision As System.Windows.Forms.Label
    Friend WithEvents txtNewZipCode As System.Windows.Forms.TextBox
    Friend WithEvents lblNewZipCode As System.Windows.Forms.Label
    Friend WithEvents txtNewDepartement As System.Windows.Forms.TextBox
    Friend WithEvents lblNewDepartement As System.Windows.Forms.Label
    Friend WithEvents txtNewRegion As System.Windows.Forms.TextBox
    Friend WithEvents lblNewRegion As System.Windows.Forms.Label
    Friend WithEvents txtNewCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblNewCountry As System.Windows.Forms.Label

End Class
