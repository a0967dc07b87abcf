''' <summary>
''' Edits one person (an author, the provider of a document): identity, personal and professional
''' addresses, as the 22 fields of an authorInformations, in this order: name, first name,
''' civility, notes, the personal street, complement, postcode, town, country, phone, mobile and
''' e-mail, the company and position, then the same eight professional fields.
''' </summary>
Public Class usrPersonCoordinates

    Private fieldBoxes() As Control
    Private person As New modMain.authorInformations

    Public Sub New()
        InitializeComponent()
        fieldBoxes = {txtName, txtFirstName, cmbCivility, txtNotes, txtStreetPerso, txtComplementPerso, txtZipPerso, txtTownPerso, txtCountryPerso, txtPhonePerso, txtMobilePerso, txtMailPerso,
                      txtCompany, txtPosition, txtStreetPro, txtComplementPro, txtZipPro, txtTownPro, txtCountryPro, txtPhonePro, txtMobilePro, txtMailPro}
        ' The labels take the interface language when one is set.
        Dim labels() As Label = {lblName, lblFirstName, lblCivility, lblNotes, lblStreetPerso, lblComplementPerso, lblZipPerso, lblTownPerso, lblCountryPerso, lblPhonePerso, lblMobilePerso, lblMailPerso,
                                 lblCompany, lblPosition, lblStreetPro, lblComplementPro, lblZipPro, lblTownPro, lblCountryPro, lblPhonePro, lblMobilePro, lblMailPro}
        Dim texts() As String = {apiMessages_2258, apiMessages_2259, apiMessages_2260, apiMessages_2276, apiMessages_2272, apiMessages_2271, apiMessages_2278, apiMessages_2279, apiMessages_2270, apiMessages_2281, apiMessages_2280, apiMessages_2282,
                                 apiMessages_2274, apiMessages_2273, apiMessages_2272, apiMessages_2271, apiMessages_2278, apiMessages_2279, apiMessages_2270, apiMessages_2281, apiMessages_2280, apiMessages_2282}
        For i As Integer = 0 To labels.Length - 1
            If Not String.IsNullOrEmpty(texts(i)) Then labels(i).Text = texts(i)
        Next
        If Not String.IsNullOrEmpty(apiMessages_2275) Then tabIdentity.Text = apiMessages_2275
        If Not String.IsNullOrEmpty(apiMessages_2277) Then tabPersonal.Text = apiMessages_2277
        If Not String.IsNullOrEmpty(apiMessages_2283) Then tabProfessional.Text = apiMessages_2283
    End Sub

    ''' <summary>The person shown; reading it gives the fields as edited.</summary>
    Public Property authorInformations As modMain.authorInformations
        Get
            For i As Integer = 0 To modMain.authorInformations.FIELDCOUNT - 1
                person.fields(i) = fieldBoxes(i).Text
            Next
            Return person
        End Get
        Set(value As modMain.authorInformations)
            person = If(value, New modMain.authorInformations)
            For i As Integer = 0 To modMain.authorInformations.FIELDCOUNT - 1
                fieldBoxes(i).Text = If(person.fields(i), "")
            Next
        End Set
    End Property

    Public Property isReadOnly As Boolean
        Get
            Return txtName.ReadOnly
        End Get
        Set(value As Boolean)
            For Each box As Control In fieldBoxes
                If TypeOf box Is TextBox Then CType(box, TextBox).ReadOnly = value Else box.Enabled = Not value
            Next
        End Set
    End Property

    ''' <summary>The 22 fields separated by Chr(8), as a person stands in a transcription's metadata.</summary>
    Public Function serialize() As String
        Return String.Join(Chr(8), authorInformations.fields)
    End Function

    ''' <summary>Shows a person given by serialize; an empty text clears the fields.</summary>
    Public Sub unserialize(serializedPerson As String)
        Dim newPerson As New modMain.authorInformations
        Dim values() As String = If(serializedPerson, "").Split(Chr(8))
        For i As Integer = 0 To Math.Min(values.Length, modMain.authorInformations.FIELDCOUNT) - 1
            newPerson.fields(i) = values(i)
        Next
        authorInformations = newPerson
    End Sub

    ''' <summary>One line for a list: "Mme Jeanne DUPONT, Lyon" (civility, first name, name, town).</summary>
    Public ReadOnly Property shortTextContent As String
        Get
            Dim who As String = String.Join(" ", {cmbCivility.Text, txtFirstName.Text, txtName.Text}.Where(Function(s) s.Trim() <> "")).Trim()
            Dim town As String = If(txtTownPerso.Text.Trim() <> "", txtTownPerso.Text.Trim(), txtTownPro.Text.Trim())
            Return If(town = "", who, who & ", " & town)
        End Get
    End Property

End Class
