<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCitiesDictionnary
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCitiesDictionnary))
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.chkMainDictionary = New System.Windows.Forms.CheckBox()
        Me.chkUserDictionary = New System.Windows.Forms.CheckBox()
        Me.lvPlaces = New System.Windows.Forms.ListView()
        Me.clnTown = New System.Windows.Forms.ColumnHeader()
        Me.clnZipCode = New System.Windows.Forms.ColumnHeader()
        Me.clnDepartement = New System.Windows.Forms.ColumnHeader()
        Me.clnRegion = New System.Windows.Forms.ColumnHeader()
        Me.clnCountry = New System.Windows.Forms.ColumnHeader()
        Me.clnDictionary = New System.Windows.Forms.ColumnHeader()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.usrPlaceEdit = New Champollion.usrPlace()
        Me.btnNewPlace = New System.Windows.Forms.Button()
        Me.btnChoose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSearch
        '
        Me.lblSearch.Location = New System.Drawing.Point(12, 15)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(120, 16)
        Me.lblSearch.Text = "Lieu à rechercher"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(138, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(300, 20)
        '
        'btnSearch
        '
        Me.btnSearch.Image = My.Resources.Resources.grp_earth_find
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(448, 10)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(140, 24)
        Me.btnSearch.Text = "Chercher un lieu"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'chkMainDictionary
        '
        Me.chkMainDictionary.Checked = True
        Me.chkMainDictionary.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMainDictionary.Location = New System.Drawing.Point(12, 40)
        Me.chkMainDictionary.Name = "chkMainDictionary"
        Me.chkMainDictionary.Size = New System.Drawing.Size(280, 20)
        Me.chkMainDictionary.Text = "Chercher dans le dictionnaire principal"
        Me.chkMainDictionary.UseVisualStyleBackColor = True
        '
        'chkUserDictionary
        '
        Me.chkUserDictionary.Checked = True
        Me.chkUserDictionary.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUserDictionary.Location = New System.Drawing.Point(300, 40)
        Me.chkUserDictionary.Name = "chkUserDictionary"
        Me.chkUserDictionary.Size = New System.Drawing.Size(288, 20)
        Me.chkUserDictionary.Text = "Chercher dans le dictionnaire de l'utilisateur"
        Me.chkUserDictionary.UseVisualStyleBackColor = True
        '
        'lvPlaces
        '
        Me.lvPlaces.FullRowSelect = True
        Me.lvPlaces.HideSelection = False
        Me.lvPlaces.MultiSelect = False
        Me.lvPlaces.UseCompatibleStateImageBehavior = False
        Me.lvPlaces.View = System.Windows.Forms.View.Details
        Me.lvPlaces.Location = New System.Drawing.Point(12, 64)
        Me.lvPlaces.Name = "lvPlaces"
        Me.lvPlaces.Size = New System.Drawing.Size(576, 190)
        Me.lvPlaces.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnTown, Me.clnZipCode, Me.clnDepartement, Me.clnRegion, Me.clnCountry, Me.clnDictionary})
        '
        'clnTown
        '
        Me.clnTown.Width = 150
        Me.clnTown.Text = "Commune"
        '
        'clnZipCode
        '
        Me.clnZipCode.Width = 70
        Me.clnZipCode.Text = "Code postal"
        '
        'clnDepartement
        '
        Me.clnDepartement.Width = 110
        Me.clnDepartement.Text = "Département"
        '
        'clnRegion
        '
        Me.clnRegion.Width = 110
        Me.clnRegion.Text = "Région"
        '
        'clnCountry
        '
        Me.clnCountry.Width = 70
        Me.clnCountry.Text = "Pays"
        '
        'clnDictionary
        '
        Me.clnDictionary.Width = 62
        Me.clnDictionary.Text = "Dictionnaire"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 258)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(576, 16)
        Me.lblStatus.Text = ""
        '
        'usrPlaceEdit
        '
        Me.usrPlaceEdit.Location = New System.Drawing.Point(12, 280)
        Me.usrPlaceEdit.Name = "usrPlaceEdit"
        Me.usrPlaceEdit.Size = New System.Drawing.Size(484, 203)
        '
        'btnNewPlace
        '
        Me.btnNewPlace.Image = My.Resources.Resources.grp_earth_add
        Me.btnNewPlace.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNewPlace.Location = New System.Drawing.Point(12, 500)
        Me.btnNewPlace.Name = "btnNewPlace"
        Me.btnNewPlace.Size = New System.Drawing.Size(180, 28)
        Me.btnNewPlace.Text = "Créer un nouveau lieu"
        Me.btnNewPlace.UseVisualStyleBackColor = True
        '
        'btnChoose
        '
        Me.btnChoose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChoose.Location = New System.Drawing.Point(352, 500)
        Me.btnChoose.Name = "btnChoose"
        Me.btnChoose.Size = New System.Drawing.Size(140, 28)
        Me.btnChoose.Text = "Choisir ce lieu"
        Me.btnChoose.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(498, 500)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.Text = "Annuler"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmCitiesDictionnary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 540)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnChoose)
        Me.Controls.Add(Me.btnNewPlace)
        Me.Controls.Add(Me.usrPlaceEdit)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lvPlaces)
        Me.Controls.Add(Me.chkUserDictionary)
        Me.Controls.Add(Me.chkMainDictionary)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.lblSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCitiesDictionnary"
        Me.Text = "Lieux"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents chkMainDictionary As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserDictionary As System.Windows.Forms.CheckBox
    Friend WithEvents lvPlaces As System.Windows.Forms.ListView
    Friend WithEvents clnTown As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnZipCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnDepartement As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnRegion As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnCountry As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnDictionary As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents usrPlaceEdit As Champollion.usrPlace
    Friend WithEvents btnNewPlace As System.Windows.Forms.Button
    Friend WithEvents btnChoose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
