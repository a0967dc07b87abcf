''' <summary>
''' Shows and edits a place: town, subdivision, postcode, departement, region and country. It
''' reads the serialized place of the cities data (CityFromDBSerialize, frmCitiesDictionnary):
''' fields ended by Chr(8), the town first, then the subdivision, the postcode, the departement,
''' the region and the country.
''' </summary>
Public Class usrPlace

    Public Sub New()
        InitializeComponent()
        Dim labels() As Label = {lblNewTown, lblNewSubdivision, lblNewZipCode, lblNewDepartement, lblNewRegion, lblNewCountry}
        Dim texts() As String = {apiMessages_2254, apiMessages_325, apiMessages_2253, apiMessages_73, apiMessages_74, apiMessages_75}
        For i As Integer = 0 To labels.Length - 1
            If Not String.IsNullOrEmpty(texts(i)) Then labels(i).Text = texts(i)
        Next
    End Sub

    ''' <summary>True when the place has a town.</summary>
    Public ReadOnly Property dataIsValid As Boolean
        Get
            Return txtNewTown.Text.Trim() <> ""
        End Get
    End Property

    ''' <summary>Shows a serialized place; a text with fewer than six fields clears the place.</summary>
    Public Sub unserialize(serializedPlace As String)
        Dim values() As String = If(serializedPlace, "").Split(Chr(8))
        clear()
        If values.Length < 6 Then Return
        Dim boxes() As TextBox = {txtNewTown, txtNewSubdivision, txtNewZipCode, txtNewDepartement, txtNewRegion, txtNewCountry}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
    End Sub

    Public Sub clear()
        For Each box As TextBox In {txtNewTown, txtNewSubdivision, txtNewZipCode, txtNewDepartement, txtNewRegion, txtNewCountry}
            box.Text = ""
        Next
    End Sub

End Class
