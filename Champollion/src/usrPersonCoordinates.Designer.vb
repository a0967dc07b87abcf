<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrPersonCoordinates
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
        Me.tabPerson = New System.Windows.Forms.TabControl()
        Me.tabIdentity = New System.Windows.Forms.TabPage()
        Me.tabPersonal = New System.Windows.Forms.TabPage()
        Me.tabProfessional = New System.Windows.Forms.TabPage()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.cmbCivility = New System.Windows.Forms.ComboBox()
        Me.lblCivility = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtStreetPerso = New System.Windows.Forms.TextBox()
        Me.lblStreetPerso = New System.Windows.Forms.Label()
        Me.txtComplementPerso = New System.Windows.Forms.TextBox()
        Me.lblComplementPerso = New System.Windows.Forms.Label()
        Me.txtZipPerso = New System.Windows.Forms.TextBox()
        Me.lblZipPerso = New System.Windows.Forms.Label()
        Me.txtTownPerso = New System.Windows.Forms.TextBox()
        Me.lblTownPerso = New System.Windows.Forms.Label()
        Me.txtCountryPerso = New System.Windows.Forms.TextBox()
        Me.lblCountryPerso = New System.Windows.Forms.Label()
        Me.txtPhonePerso = New System.Windows.Forms.TextBox()
        Me.lblPhonePerso = New System.Windows.Forms.Label()
        Me.txtMobilePerso = New System.Windows.Forms.TextBox()
        Me.lblMobilePerso = New System.Windows.Forms.Label()
        Me.txtMailPerso = New System.Windows.Forms.TextBox()
        Me.lblMailPerso = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.txtPosition = New System.Windows.Forms.TextBox()
        Me.lblPosition = New System.Windows.Forms.Label()
        Me.txtStreetPro = New System.Windows.Forms.TextBox()
        Me.lblStreetPro = New System.Windows.Forms.Label()
        Me.txtComplementPro = New System.Windows.Forms.TextBox()
        Me.lblComplementPro = New System.Windows.Forms.Label()
        Me.txtZipPro = New System.Windows.Forms.TextBox()
        Me.lblZipPro = New System.Windows.Forms.Label()
        Me.txtTownPro = New System.Windows.Forms.TextBox()
        Me.lblTownPro = New System.Windows.Forms.Label()
        Me.txtCountryPro = New System.Windows.Forms.TextBox()
        Me.lblCountryPro = New System.Windows.Forms.Label()
        Me.txtPhonePro = New System.Windows.Forms.TextBox()
        Me.lblPhonePro = New System.Windows.Forms.Label()
        Me.txtMobilePro = New System.Windows.Forms.TextBox()
        Me.lblMobilePro = New System.Windows.Forms.Label()
        Me.txtMailPro = New System.Windows.Forms.TextBox()
        Me.lblMailPro = New System.Windows.Forms.Label()
        Me.tabPerson.SuspendLayout()
        Me.tabIdentity.SuspendLayout()
        Me.tabPersonal.SuspendLayout()
        Me.tabProfessional.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabPerson
        '
        Me.tabPerson.Controls.Add(Me.tabIdentity)
        Me.tabPerson.Controls.Add(Me.tabPersonal)
        Me.tabPerson.Controls.Add(Me.tabProfessional)
        Me.tabPerson.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPerson.Location = New System.Drawing.Point(0, 0)
        Me.tabPerson.Name = "tabPerson"
        Me.tabPerson.SelectedIndex = 0
        Me.tabPerson.Size = New System.Drawing.Size(510, 278)
        Me.tabPerson.TabIndex = 0
        '
        'tabIdentity
        '
        Me.tabIdentity.Controls.Add(Me.txtName)
        Me.tabIdentity.Controls.Add(Me.lblName)
        Me.tabIdentity.Controls.Add(Me.txtFirstName)
        Me.tabIdentity.Controls.Add(Me.lblFirstName)
        Me.tabIdentity.Controls.Add(Me.cmbCivility)
        Me.tabIdentity.Controls.Add(Me.lblCivility)
        Me.tabIdentity.Controls.Add(Me.txtNotes)
        Me.tabIdentity.Controls.Add(Me.lblNotes)
        Me.tabIdentity.Location = New System.Drawing.Point(4, 22)
        Me.tabIdentity.Name = "tabIdentity"
        Me.tabIdentity.Padding = New System.Windows.Forms.Padding(3)
        Me.tabIdentity.Size = New System.Drawing.Size(502, 252)
        Me.tabIdentity.TabIndex = 0
        Me.tabIdentity.Text = "Identité"
        Me.tabIdentity.UseVisualStyleBackColor = True
        '
        'tabPersonal
        '
        Me.tabPersonal.Controls.Add(Me.txtStreetPerso)
        Me.tabPersonal.Controls.Add(Me.lblStreetPerso)
        Me.tabPersonal.Controls.Add(Me.txtComplementPerso)
        Me.tabPersonal.Controls.Add(Me.lblComplementPerso)
        Me.tabPersonal.Controls.Add(Me.txtZipPerso)
        Me.tabPersonal.Controls.Add(Me.lblZipPerso)
        Me.tabPersonal.Controls.Add(Me.txtTownPerso)
        Me.tabPersonal.Controls.Add(Me.lblTownPerso)
        Me.tabPersonal.Controls.Add(Me.txtCountryPerso)
        Me.tabPersonal.Controls.Add(Me.lblCountryPerso)
        Me.tabPersonal.Controls.Add(Me.txtPhonePerso)
        Me.tabPersonal.Controls.Add(Me.lblPhonePerso)
        Me.tabPersonal.Controls.Add(Me.txtMobilePerso)
        Me.tabPersonal.Controls.Add(Me.lblMobilePerso)
        Me.tabPersonal.Controls.Add(Me.txtMailPerso)
        Me.tabPersonal.Controls.Add(Me.lblMailPerso)
        Me.tabPersonal.Location = New System.Drawing.Point(4, 22)
        Me.tabPersonal.Name = "tabPersonal"
        Me.tabPersonal.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPersonal.Size = New System.Drawing.Size(502, 252)
        Me.tabPersonal.TabIndex = 1
        Me.tabPersonal.Text = "Coordonnées personnelles"
        Me.tabPersonal.UseVisualStyleBackColor = True
        '
        'tabProfessional
        '
        Me.tabProfessional.Controls.Add(Me.txtCompany)
        Me.tabProfessional.Controls.Add(Me.lblCompany)
        Me.tabProfessional.Controls.Add(Me.txtPosition)
        Me.tabProfessional.Controls.Add(Me.lblPosition)
        Me.tabProfessional.Controls.Add(Me.txtStreetPro)
        Me.tabProfessional.Controls.Add(Me.lblStreetPro)
        Me.tabProfessional.Controls.Add(Me.txtComplementPro)
        Me.tabProfessional.Controls.Add(Me.lblComplementPro)
        Me.tabProfessional.Controls.Add(Me.txtZipPro)
        Me.tabProfessional.Controls.Add(Me.lblZipPro)
        Me.tabProfessional.Controls.Add(Me.txtTownPro)
        Me.tabProfessional.Controls.Add(Me.lblTownPro)
        Me.tabProfessional.Controls.Add(Me.txtCountryPro)
        Me.tabProfessional.Controls.Add(Me.lblCountryPro)
        Me.tabProfessional.Controls.Add(Me.txtPhonePro)
        Me.tabProfessional.Controls.Add(Me.lblPhonePro)
        Me.tabProfessional.Controls.Add(Me.txtMobilePro)
        Me.tabProfessional.Controls.Add(Me.lblMobilePro)
        Me.tabProfessional.Controls.Add(Me.txtMailPro)
        Me.tabProfessional.Controls.Add(Me.lblMailPro)
        Me.tabProfessional.Location = New System.Drawing.Point(4, 22)
        Me.tabProfessional.Name = "tabProfessional"
        Me.tabProfessional.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProfessional.Size = New System.Drawing.Size(502, 252)
        Me.tabProfessional.TabIndex = 2
        Me.tabProfessional.Text = "Coordonnées professionnelles"
        Me.tabProfessional.UseVisualStyleBackColor = True
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(6, 11)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(110, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Nom :"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(122, 8)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(370, 20)
        Me.txtName.TabIndex = 1
        '
        'lblFirstName
        '
        Me.lblFirstName.Location = New System.Drawing.Point(6, 35)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(110, 13)
        Me.lblFirstName.TabIndex = 2
        Me.lblFirstName.Text = "Prénom :"
        Me.lblFirstName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(122, 32)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(370, 20)
        Me.txtFirstName.TabIndex = 3
        '
        'lblCivility
        '
        Me.lblCivility.Location = New System.Drawing.Point(6, 59)
        Me.lblCivility.Name = "lblCivility"
        Me.lblCivility.Size = New System.Drawing.Size(110, 13)
        Me.lblCivility.TabIndex = 4
        Me.lblCivility.Text = "Civilité :"
        Me.lblCivility.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCivility
        '
        Me.cmbCivility.Items.AddRange(New Object() {"M.", "Mme", "Mlle"})
        Me.cmbCivility.Location = New System.Drawing.Point(122, 56)
        Me.cmbCivility.Name = "cmbCivility"
        Me.cmbCivility.Size = New System.Drawing.Size(370, 20)
        Me.cmbCivility.TabIndex = 5
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(6, 83)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(110, 13)
        Me.lblNotes.TabIndex = 6
        Me.lblNotes.Text = "Notes :"
        Me.lblNotes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNotes
        '
        Me.txtNotes.Multiline = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Location = New System.Drawing.Point(122, 80)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(370, 156)
        Me.txtNotes.TabIndex = 7
        '
        'lblStreetPerso
        '
        Me.lblStreetPerso.Location = New System.Drawing.Point(6, 11)
        Me.lblStreetPerso.Name = "lblStreetPerso"
        Me.lblStreetPerso.Size = New System.Drawing.Size(110, 13)
        Me.lblStreetPerso.TabIndex = 0
        Me.lblStreetPerso.Text = "Rue :"
        Me.lblStreetPerso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStreetPerso
        '
        Me.txtStreetPerso.Location = New System.Drawing.Point(122, 8)
        Me.txtStreetPerso.Name = "txtStreetPerso"
        Me.txtStreetPerso.Size = New System.Drawing.Size(370, 20)
        Me.txtStreetPerso.TabIndex = 1
        '
        'lblComplementPerso
        '
        Me.lblComplementPerso.Location = New System.Drawing.Point(6, 35)
        Me.lblComplementPerso.Name = "lblComplementPerso"
        Me.lblComplementPerso.Size = New System.Drawing.Size(110, 13)
        Me.lblComplementPerso.TabIndex = 2
        Me.lblComplementPerso.Text = "Complément :"
        Me.lblComplementPerso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtComplementPerso
        '
        Me.txtComplementPerso.Location = New System.Drawing.Point(122, 32)
        Me.txtComplementPerso.Name = "txtComplementPerso"
        Me.txtComplementPerso.Size = New System.Drawing.Size(370, 20)
        Me.txtComplementPerso.TabIndex = 3
        '
        'lblZipPerso
        '
        Me.lblZipPerso.Location = New System.Drawing.Point(6, 59)
        Me.lblZipPerso.Name = "lblZipPerso"
        Me.lblZipPerso.Size = New System.Drawing.Size(110, 13)
        Me.lblZipPerso.TabIndex = 4
        Me.lblZipPerso.Text = "Code Postal :"
        Me.lblZipPerso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtZipPerso
        '
        Me.txtZipPerso.Location = New System.Drawing.Point(122, 56)
        Me.txtZipPerso.Name = "txtZipPerso"
        Me.txtZipPerso.Size = New System.Drawing.Size(370, 20)
        Me.txtZipPerso.TabIndex = 5
        '
        'lblTownPerso
        '
        Me.lblTownPerso.Location = New System.Drawing.Point(6, 83)
        Me.lblTownPerso.Name = "lblTownPerso"
        Me.lblTownPerso.Size = New System.Drawing.Size(110, 13)
        Me.lblTownPerso.TabIndex = 6
        Me.lblTownPerso.Text = "Ville : "
        Me.lblTownPerso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTownPerso
        '
        Me.txtTownPerso.Location = New System.Drawing.Point(122, 80)
        Me.txtTownPerso.Name = "txtTownPerso"
        Me.txtTownPerso.Size = New System.Drawing.Size(370, 20)
        Me.txtTownPerso.TabIndex = 7
        '
        'lblCountryPerso
        '
        Me.lblCountryPerso.Location = New System.Drawing.Point(6, 107)
        Me.lblCountryPerso.Name = "lblCountryPerso"
        Me.lblCountryPerso.Size = New System.Drawing.Size(110, 13)
        Me.lblCountryPerso.TabIndex = 8
        Me.lblCountryPerso.Text = "Pays : "
        Me.lblCountryPerso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCountryPerso
        '
        Me.txtCountryPerso.Location = New System.Drawing.Point(122, 104)
        Me.txtCountryPerso.Name = "txtCountryPerso"
        Me.txtCountryPerso.Size = New System.Drawing.Size(370, 20)
        Me.txtCountryPerso.TabIndex = 9
        '
        'lblPhonePerso
        '
        Me.lblPhonePerso.Location = New System.Drawing.Point(6, 131)
        Me.lblPhonePerso.Name = "lblPhonePerso"
        Me.lblPhonePerso.Size = New System.Drawing.Size(110, 13)
        Me.lblPhonePerso.TabIndex = 10
        Me.lblPhonePerso.Text = "Tél. fixe:"
        Me.lblPhonePerso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPhonePerso
        '
        Me.txtPhonePerso.Location = New System.Drawing.Point(122, 128)
        Me.txtPhonePerso.Name = "txtPhonePerso"
        Me.txtPhonePerso.Size = New System.Drawing.Size(370, 20)
        Me.txtPhonePerso.TabIndex = 11
        '
        'lblMobilePerso
        '
        Me.lblMobilePerso.Location = New System.Drawing.Point(6, 155)
        Me.lblMobilePerso.Name = "lblMobilePerso"
        Me.lblMobilePerso.Size = New System.Drawing.Size(110, 13)
        Me.lblMobilePerso.TabIndex = 12
        Me.lblMobilePerso.Text = "Tél. portable:"
        Me.lblMobilePerso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMobilePerso
        '
        Me.txtMobilePerso.Location = New System.Drawing.Point(122, 152)
        Me.txtMobilePerso.Name = "txtMobilePerso"
        Me.txtMobilePerso.Size = New System.Drawing.Size(370, 20)
        Me.txtMobilePerso.TabIndex = 13
        '
        'lblMailPerso
        '
        Me.lblMailPerso.Location = New System.Drawing.Point(6, 179)
        Me.lblMailPerso.Name = "lblMailPerso"
        Me.lblMailPerso.Size = New System.Drawing.Size(110, 13)
        Me.lblMailPerso.TabIndex = 14
        Me.lblMailPerso.Text = "E-Mail :"
        Me.lblMailPerso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMailPerso
        '
        Me.txtMailPerso.Location = New System.Drawing.Point(122, 176)
        Me.txtMailPerso.Name = "txtMailPerso"
        Me.txtMailPerso.Size = New System.Drawing.Size(370, 20)
        Me.txtMailPerso.TabIndex = 15
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(6, 11)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(110, 13)
        Me.lblCompany.TabIndex = 0
        Me.lblCompany.Text = "Société:"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(122, 8)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(370, 20)
        Me.txtCompany.TabIndex = 1
        '
        'lblPosition
        '
        Me.lblPosition.Location = New System.Drawing.Point(6, 35)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(110, 13)
        Me.lblPosition.TabIndex = 2
        Me.lblPosition.Text = "Poste:"
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPosition
        '
        Me.txtPosition.Location = New System.Drawing.Point(122, 32)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(370, 20)
        Me.txtPosition.TabIndex = 3
        '
        'lblStreetPro
        '
        Me.lblStreetPro.Location = New System.Drawing.Point(6, 59)
        Me.lblStreetPro.Name = "lblStreetPro"
        Me.lblStreetPro.Size = New System.Drawing.Size(110, 13)
        Me.lblStreetPro.TabIndex = 4
        Me.lblStreetPro.Text = "Rue :"
        Me.lblStreetPro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStreetPro
        '
        Me.txtStreetPro.Location = New System.Drawing.Point(122, 56)
        Me.txtStreetPro.Name = "txtStreetPro"
        Me.txtStreetPro.Size = New System.Drawing.Size(370, 20)
        Me.txtStreetPro.TabIndex = 5
        '
        'lblComplementPro
        '
        Me.lblComplementPro.Location = New System.Drawing.Point(6, 83)
        Me.lblComplementPro.Name = "lblComplementPro"
        Me.lblComplementPro.Size = New System.Drawing.Size(110, 13)
        Me.lblComplementPro.TabIndex = 6
        Me.lblComplementPro.Text = "Complément :"
        Me.lblComplementPro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtComplementPro
        '
        Me.txtComplementPro.Location = New System.Drawing.Point(122, 80)
        Me.txtComplementPro.Name = "txtComplementPro"
        Me.txtComplementPro.Size = New System.Drawing.Size(370, 20)
        Me.txtComplementPro.TabIndex = 7
        '
        'lblZipPro
        '
        Me.lblZipPro.Location = New System.Drawing.Point(6, 107)
        Me.lblZipPro.Name = "lblZipPro"
        Me.lblZipPro.Size = New System.Drawing.Size(110, 13)
        Me.lblZipPro.TabIndex = 8
        Me.lblZipPro.Text = "Code Postal :"
        Me.lblZipPro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtZipPro
        '
        Me.txtZipPro.Location = New System.Drawing.Point(122, 104)
        Me.txtZipPro.Name = "txtZipPro"
        Me.txtZipPro.Size = New System.Drawing.Size(370, 20)
        Me.txtZipPro.TabIndex = 9
        '
        'lblTownPro
        '
        Me.lblTownPro.Location = New System.Drawing.Point(6, 131)
        Me.lblTownPro.Name = "lblTownPro"
        Me.lblTownPro.Size = New System.Drawing.Size(110, 13)
        Me.lblTownPro.TabIndex = 10
        Me.lblTownPro.Text = "Ville : "
        Me.lblTownPro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTownPro
        '
        Me.txtTownPro.Location = New System.Drawing.Point(122, 128)
        Me.txtTownPro.Name = "txtTownPro"
        Me.txtTownPro.Size = New System.Drawing.Size(370, 20)
        Me.txtTownPro.TabIndex = 11
        '
        'lblCountryPro
        '
        Me.lblCountryPro.Location = New System.Drawing.Point(6, 155)
        Me.lblCountryPro.Name = "lblCountryPro"
        Me.lblCountryPro.Size = New System.Drawing.Size(110, 13)
        Me.lblCountryPro.TabIndex = 12
        Me.lblCountryPro.Text = "Pays : "
        Me.lblCountryPro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCountryPro
        '
        Me.txtCountryPro.Location = New System.Drawing.Point(122, 152)
        Me.txtCountryPro.Name = "txtCountryPro"
        Me.txtCountryPro.Size = New System.Drawing.Size(370, 20)
        Me.txtCountryPro.TabIndex = 13
        '
        'lblPhonePro
        '
        Me.lblPhonePro.Location = New System.Drawing.Point(6, 179)
        Me.lblPhonePro.Name = "lblPhonePro"
        Me.lblPhonePro.Size = New System.Drawing.Size(110, 13)
        Me.lblPhonePro.TabIndex = 14
        Me.lblPhonePro.Text = "Tél. fixe:"
        Me.lblPhonePro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPhonePro
        '
        Me.txtPhonePro.Location = New System.Drawing.Point(122, 176)
        Me.txtPhonePro.Name = "txtPhonePro"
        Me.txtPhonePro.Size = New System.Drawing.Size(370, 20)
        Me.txtPhonePro.TabIndex = 15
        '
        'lblMobilePro
        '
        Me.lblMobilePro.Location = New System.Drawing.Point(6, 203)
        Me.lblMobilePro.Name = "lblMobilePro"
        Me.lblMobilePro.Size = New System.Drawing.Size(110, 13)
        Me.lblMobilePro.TabIndex = 16
        Me.lblMobilePro.Text = "Tél. portable:"
        Me.lblMobilePro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMobilePro
        '
        Me.txtMobilePro.Location = New System.Drawing.Point(122, 200)
        Me.txtMobilePro.Name = "txtMobilePro"
        Me.txtMobilePro.Size = New System.Drawing.Size(370, 20)
        Me.txtMobilePro.TabIndex = 17
        '
        'lblMailPro
        '
        Me.lblMailPro.Location = New System.Drawing.Point(6, 227)
        Me.lblMailPro.Name = "lblMailPro"
        Me.lblMailPro.Size = New System.Drawing.Size(110, 13)
        Me.lblMailPro.TabIndex = 18
        Me.lblMailPro.Text = "E-Mail :"
        Me.lblMailPro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMailPro
        '
        Me.txtMailPro.Location = New System.Drawing.Point(122, 224)
        Me.txtMailPro.Name = "txtMailPro"
        Me.txtMailPro.Size = New System.Drawing.Size(370, 20)
        Me.txtMailPro.TabIndex = 19
        '
        'usrPersonCoordinates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabPerson)
        Me.Name = "usrPersonCoordinates"
        Me.Size = New System.Drawing.Size(510, 278)
        Me.tabPerson.ResumeLayout(False)
        Me.tabIdentity.ResumeLayout(False)
        Me.tabIdentity.PerformLayout()
        Me.tabPersonal.ResumeLayout(False)
        Me.tabPersonal.PerformLayout()
        Me.tabProfessional.ResumeLayout(False)
        Me.tabProfessional.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabPerson As System.Windows.Forms.TabControl
    Friend WithEvents tabIdentity As System.Windows.Forms.TabPage
    Friend WithEvents tabPersonal As System.Windows.Forms.TabPage
    Friend WithEvents tabProfessional As System.Windows.Forms.TabPage
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents cmbCivility As System.Windows.Forms.ComboBox
    Friend WithEvents lblCivility As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents txtStreetPerso As System.Windows.Forms.TextBox
    Friend WithEvents lblStreetPerso As System.Windows.Forms.Label
    Friend WithEvents txtComplementPerso As System.Windows.Forms.TextBox
    Friend WithEvents lblComplementPerso As System.Windows.Forms.Label
    Friend WithEvents txtZipPerso As System.Windows.Forms.TextBox
    Friend WithEvents lblZipPerso As System.Windows.Forms.Label
    Friend WithEvents txtTownPerso As System.Windows.Forms.TextBox
    Friend WithEvents lblTownPerso As System.Windows.Forms.Label
    Friend WithEvents txtCountryPerso As System.Windows.Forms.TextBox
    Friend WithEvents lblCountryPerso As System.Windows.Forms.Label
    Friend WithEvents txtPhonePerso As System.Windows.Forms.TextBox
    Friend WithEvents lblPhonePerso As System.Windows.Forms.Label
    Friend WithEvents txtMobilePerso As System.Windows.Forms.TextBox
    Friend WithEvents lblMobilePerso As System.Windows.Forms.Label
    Friend WithEvents txtMailPerso As System.Windows.Forms.TextBox
    Friend WithEvents lblMailPerso As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents txtPosition As System.Windows.Forms.TextBox
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents txtStreetPro As System.Windows.Forms.TextBox
    Friend WithEvents lblStreetPro As System.Windows.Forms.Label
    Friend WithEvents txtComplementPro As System.Windows.Forms.TextBox
    Friend WithEvents lblComplementPro As System.Windows.Forms.Label
    Friend WithEvents txtZipPro As System.Windows.Forms.TextBox
    Friend WithEvents lblZipPro As System.Windows.Forms.Label
    Friend WithEvents txtTownPro As System.Windows.Forms.TextBox
    Friend WithEvents lblTownPro As System.Windows.Forms.Label
    Friend WithEvents txtCountryPro As System.Windows.Forms.TextBox
    Friend WithEvents lblCountryPro As System.Windows.Forms.Label
    Friend WithEvents txtPhonePro As System.Windows.Forms.TextBox
    Friend WithEvents lblPhonePro As System.Windows.Forms.Label
    Friend WithEvents txtMobilePro As System.Windows.Forms.TextBox
    Friend WithEvents lblMobilePro As System.Windows.Forms.Label
    Friend WithEvents txtMailPro As System.Windows.Forms.TextBox
    Friend WithEvents lblMailPro As System.Windows.Forms.Label

End Class
